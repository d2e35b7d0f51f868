/*
 * Represents one inspection of a machine's maintenance item as a history row. Create flattens
 * fields from both the maintenance item and the inspection into the row's columns, and it keeps
 * both objects for the click handler. The row's date is the scheduled date, and its LaunchState
 * comes from the inspection state. A click opens a result form for a completed inspection and a
 * progress form otherwise, and the return value tells the caller whether the progress dialog ended
 * with OK.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.TimeBasedMaintenances;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using GalleVio.TimeBasedMaintenance;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels
{
    public class McInspectionHistoryData : McMaintenanceHistoryDataColumnsBase
    {
        public McMaintenanceItem  MaintenanceItem  { get; private set; }
        public McInspection       Inspection       { get; private set; }

        // ====

        public DateTime                            ScheduledDate       { get; set; }
        public McInspectionState                   State               { get; set; }

        // ====

        public override DateTime OccuredOrScheduledDate
        {
            get { return ScheduledDate;  }
        }

        public override LaunchState LaunchState
        {
            get { return State.ToLaunchState(); }
        }
        // ====

        public  override bool OnClicked(IWin32Window owner, McMaintenanceHistoryPlanSeq seq)
        {
            // Fetches the machine image from the sequence for this row's machine; both forms
            // receive it.
            var img = seq.GetMcImg(McInfo);

            // Branches on the live Inspection object's state, not on the State column copied at
            // creation, so the two can differ if either is changed afterwards.
            if(Inspection.State.IsCompleted())
            {
                var frm = new InspectionResultForm
                {
                    IsForLogger = false
                };
                frm.Init(McInfo, img, MaintenanceItem, Inspection, false);
                frm.ShowDialogAndDispose(owner);
                // Viewing a completed result always returns false, whatever the dialog returns.
                return false;
            }
            else
            {
                var frm = new InspectionProgressForm
                {
                    IsForLogger = false
                };
                frm.Init(McInfo, img, MaintenanceItem, Inspection);
                // Returns true only when the progress dialog closes with OK.
                return frm.ShowDialogAndDispose(owner).IsOk();
            }
        }

        // ====

        public static McInspectionHistoryData Create(MachineInfo mc, McMaintenanceItem maintItem , McInspection inspection)
        {
            // The part fields, maintenance name, content, staff address and impact level come from
            // the maintenance item. The id, type, dates, state and result come from the
            // inspection.
            var retv = new McInspectionHistoryData
            {
                Id                         = inspection.Id                       ,

                McPartsName                = maintItem .McPartsName              ,
                McPartsMaker               = maintItem .McPartsMaker             ,
                McPartsNo                  = maintItem .McPartsNo                ,

                Type                       = inspection.Type                     ,
                MaintenanceName            = maintItem .MaintenanceName          ,
                Content                    = maintItem .Content                  ,

                ScheduledDate              = inspection.ScheduledDate            ,

                StartDate                  = inspection.StartDate                ,
                EndDate                    = inspection.EndDate                  ,

                State                      = inspection.State                    ,

                MaintenanceStaffMailAddress= maintItem .MaintenanceStaffMailAddress,

                Result                     = inspection.Result                   ,
                ImpactLevel                = maintItem .ImpactLevel              ,
                McInfo                     = mc                                  ,
                MaintenanceItem            = maintItem                           ,
                Inspection                 = inspection                          ,
            };
            return retv;
        }
    }
}
