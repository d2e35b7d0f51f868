/*
 * Serves as the viewer's plugin entry for worker-linkage data. It adds no menu items, and its init
 * and term steps only report success. Showing the data and checking whether it is available are
 * both handed to WorkerLinkDataSeq.
 */
using System;
using System.Collections.Generic;

using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Operation;
using EvlaTix.ViewerPluginBase;
using EvlaTix.ViewerPluginBase.FuncArgses;
namespace EvlaTix.WorkerLinkagePlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        /// <summary>
        /// Shared resource strings; other classes in the plugin look them up by section name and
        /// number.
        /// </summary>
        public static Ralvero.Common.ResString ResStr { get; } = new Ralvero.Common.ResString(Resources.CommonResString.ResourceManager);
        public override string Name => GetType().GetAssemblyName();
        public override IList<MenuItem> GetMenuItems()
        {
            return null;
        }

        public override bool Init()
        {
            return true;
        }

        public override bool Term()
        {
            return true;
        }

        /// <summary>
        /// 作業者連携データを表示する。
        /// </summary>
        public override void ShowWorkerLinkData(ShowWorkerLinkDataCondition condition)
        {
            // A new sequence is built for each call, so the data is read again every time it is
            // shown.
            new WorkerLinkDataSeq(condition).ShowForm();
        }
        public override bool GetWorkerLinkDataEnable(Operations ops, DateTime date)
        {
            return WorkerLinkDataSeq.GetEnable(ops, date);
        }

    }
}
