/*
 * Sends each machine-state and process-model call either to _MockFunc or to the viewer service,
 * chosen by UseMockFunc.
 */
using GalleVio;
using GalleVio.AzureDb.Plugin;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;

namespace EvlaTix.OperationForecastPlugin
{
    static class ServiceFunc
    {
        /// <summary>
        /// Set to false here, so every call reaches Program.Viewer.Service.
        /// </summary>
        static readonly bool UseMockFunc = false;

        internal static List<McStateDetail>
            GetMcStateDetailList(List<string> mcIdList)
        {
            return UseMockFunc ? _MockFunc.GetMcStateDetailList(mcIdList)
                : Program.Viewer.Service.GetMcStateDetailList(mcIdList);
        }


        internal static List<McProcessModelInfo> GetMcProcessModelInfos(SearchMcProcessModelInfoArgs args)
        {
            return UseMockFunc ? _MockFunc.GetMcProcessModelInfos(args)
                : Program.Viewer.Service.GetMcProcessModelInfos(args);
        }



        /// <summary>
        /// Picks an Action by the flag and invokes it at once; the true branch is an empty action,
        /// so nothing is sent.
        /// </summary>
        internal static void UpdateMcProcessModel(System.Collections.Generic.IList<McProcessModelInfo> newItems) =>
            (UseMockFunc ? (Action)(() => { }) : ()=>Program.Viewer.Service.UpdateMcProcessModel(newItems)).Invoke();

        internal static void ResetFixedTime(McProcessModelInfo targetModel)
        {
            // The args are built on both branches, but only the service call reads them.
            var args = new ResetProcessModelFixedTimeArgs { TargetModel = targetModel };
            (UseMockFunc ? (Action)(() => { }) : () => Program.Viewer.Service.ResetProcessModelFixedTime(args)).Invoke();
        }
    }
}
