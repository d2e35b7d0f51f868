/*
 * Wraps one machine accident as a history row, with its occurrence date and its accident state
 * (translated to LaunchState) exposed through the shared base columns. Create clones the accident
 * into a new row and then keeps the source accident, its machine and its document list on that
 * row.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.TimeBasedMaintenances;
using GalleVio.AzureDb;
using GalleVio.McAccidentStatus;
using GalleVio.SqlServerModel;
using GalleVio.TimeBasedMaintenance;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels
{
    public class McAccidentHistoryData : McMaintenanceHistoryDataColumnsBase
    {
        public McAccident         Accident     { get; private set;}
        public List<McAccidentDocumentInfo> DocumentInfos { get; private set; }

        // ====
        public DateTime           OccuredDate  { get; set; }
        public McAccidentState    State        { get; set; }


        public override DateTime OccuredOrScheduledDate
        {
            get { return OccuredDate; }
        }

        public override LaunchState LaunchState
        {
            get { return State.ToLaunchState(); }
        }
        // ====

        public  override bool OnClicked(IWin32Window owner, McMaintenanceHistoryPlanSeq seq)
        {
            // Clicking an accident row opens nothing and always reports false.
            return false;
        }

        public static McAccidentHistoryData Create(MachineInfo mc, McAccident accident, List<McAccidentDocumentInfo> docInfos)
        {
            var retv = accident.Clone<McAccidentHistoryData>();
            retv.McInfo     = mc;
            retv.Accident   = accident;
            retv.DocumentInfos = docInfos;
            // Runs after the clone is made, so it updates only the stored source accident from the
            // document list; fields already copied into the row are not refreshed by it.
            retv.Accident.SetHasDocuments(retv.DocumentInfos);

            return retv;
        }
    }
}
