/*
 * Defines the abstract grid row that inspection and accident rows share. The location columns read
 * through McInfo each time they are accessed. The part, type, date, staff, result and impact
 * columns are stored on the row, and each raw value has a formatted string twin for display.
 * GetInfos builds the column list from the GridDisplay attributes on this base type. Create picks
 * the subclass from the runtime types of the models passed in, and OnClicked lets that subclass
 * react to a click and tell the caller whether to reload.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.TimeBasedMaintenances;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using GalleVio.TimeBasedMaintenance;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels
{
    /// <summary>
    /// Holds every grid column shared by inspection and accident rows; the GridDisplay attributes
    /// on this type alone define the columns returned by GetInfos.
    /// </summary>
    public abstract class McMaintenanceHistoryDataColumnsBase
    {
        /// <summary>
        /// Starts as an empty MachineInfo so the location columns have an object to read before a
        /// machine is set.
        /// </summary>
        public MachineInfo McInfo { get; protected set; } = new MachineInfo();

        /// <summary>
        /// Hidden frozen column; inspection rows copy it from the inspection's Id, while accident
        /// rows get it only through Clone matching the property name.
        /// </summary>
        [GridDisplay(IsDetail = true,  Resource = "ID"                             , ColumnOrder = 1,  IsDisplay = false, IsFrozen = true)]
        public string        Id                          { get; set; }

        /// <summary>
        /// This and the following location columns hold no value of their own, so assigning a new
        /// McInfo changes all of them at once.
        /// </summary>
        [GridDisplay(IsDetail = true,  Resource = 1                                , ColumnOrder = 2,  IsDisplay = false, IsFrozen = true)]
        public string        McId                        {get{return McInfo.McId;} }

        [GridDisplay(IsDetail = true,  Resource = 2                                , ColumnOrder = 3,  IsDisplay = true, IsFrozen = true)]
        public string        Country                     { get { return McInfo.Country; } }

        [GridDisplay(IsDetail = true,  Resource = 3                                , ColumnOrder = 4,  IsDisplay = true, IsFrozen = true)]
        public string        Company                     { get { return McInfo.Company; } }

        [GridDisplay(IsDetail = true,  Resource = 4                                , ColumnOrder = 5,  IsDisplay = true, IsFrozen = true)]
        public string        Factory                     { get { return McInfo.Factory; } }

        [GridDisplay(IsDetail = true,  Resource = 5                                , ColumnOrder = 6,  IsDisplay = true, IsFrozen = true)]
        public string        Building                    { get { return McInfo.Building; } }

        [GridDisplay(IsDetail = true,  Resource = 6                                , ColumnOrder = 7,  IsDisplay = true, IsFrozen = true)]
        public string        LineName                    { get { return McInfo.LineName; } }

        /// <summary>
        /// First visible location column whose IsDetail flag is false; the columns before it are
        /// all detail columns.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 7                                , ColumnOrder = 8,  IsDisplay = true, IsFrozen = true)]
        public string        MachineryName               { get { return McInfo.Name; } }

        /// <summary>
        /// McPartsName, McPartsMaker and McPartsNo come from the maintenance item for inspection
        /// rows and from Clone for accident rows.
        /// </summary>
        [GridDisplay(IsDetail = false,  Resource = 8                               , ColumnOrder = 9,  IsDisplay = true, IsFrozen = true)]
        public string        McPartsName                 { get; set; }

        [GridDisplay(IsDetail = false,  Resource = 9                               , ColumnOrder = 10, IsDisplay = true, IsFrozen = true)]
        public string        McPartsMaker                { get; set; }

        [GridDisplay(IsDetail = false,  Resource = 10                              , ColumnOrder = 11, IsDisplay = true, IsFrozen = true)]
        public string        McPartsNo                   { get; set; }

        /// <summary>
        /// Raw values such as Type, dates, LaunchState, Result and ImpactLevel are hidden detail
        /// columns; their String twins beside them share the ColumnOrder and are the visible ones.
        /// </summary>
        [GridDisplay(IsDetail = true,   Resource = 11                              , ColumnOrder = 12, IsDisplay = false, IsFrozen = true)]
        public McMaintenanceType Type                    { get; set; }

        /// <summary>
        /// Shares ColumnOrder 12 with Type, so the hidden raw value and its visible name sit in the
        /// same position.
        /// </summary>
        [GridDisplay(IsDetail = false,  Resource = 12                              , ColumnOrder = 12, IsDisplay = true, IsFrozen = true)]
        public string        TypeStr                     { get { return Type.Name(); } }

        /// <summary>
        /// Last column marked IsFrozen; from Content onward no column sets it.
        /// </summary>
        [GridDisplay(IsDetail = false,  Resource = 13                              , ColumnOrder = 13, IsDisplay = true, IsFrozen = true)   ]
        public string        MaintenanceName             { get; set; }

        /// <summary>
        /// Content, OccuredOrScheduledDateStr and OccuredOrScheduledDate all carry ColumnOrder 14.
        /// </summary>
        [GridDisplay(IsDetail = true,  Resource = 14                               , ColumnOrder = 14, IsDisplay = true) ]
        public string        Content                     { get; set; }
                                                                                       
        /// <summary>
        /// An unset date (DateTime default) shows as an empty cell instead of 0001/01/01.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 16                               , ColumnOrder = 14, IsDisplay = true)]
        public string        OccuredOrScheduledDateStr   { get { return OccuredOrScheduledDate.IsDefault() ? "" : OccuredOrScheduledDate.ToYYYYMMDD(); } }

        /// <summary>
        /// Inspection rows return ScheduledDate here and accident rows return OccuredDate, so the
        /// one column mixes planned and actual dates.
        /// </summary>
        [GridDisplay(IsDetail = true,   Resource = 15                              , ColumnOrder = 14, IsDisplay = false)]
        public abstract DateTime OccuredOrScheduledDate { get; }                                       

        [GridDisplay(IsDetail = true,  Resource = 17                               , ColumnOrder = 15, IsDisplay = false)        ]
        public DateTime      StartDate                   { get; set; }

        /// <summary>
        /// Same empty-cell rule as the combined date: a StartDate left at default(DateTime) gives
        /// "", and any other value goes through ToYYYYMMDD.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 18                               , ColumnOrder = 15, IsDisplay = true)     ]
        public string        StartDateStr                { get { return StartDate.IsDefault() ? "" : StartDate.ToYYYYMMDD(); } }

        [GridDisplay(IsDetail = true,  Resource = 19                               , ColumnOrder = 16, IsDisplay = false)    ]
        public DateTime      EndDate                     { get; set; }

        /// <summary>
        /// EndDate follows the same rule, so a task that has not finished shows an empty end cell.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 20                               , ColumnOrder = 16, IsDisplay = true)     ]
        public string        EndDateStr                  { get { return EndDate.IsDefault() ? "" : EndDate.ToYYYYMMDD(); } }

        /// <summary>
        /// Each subclass converts its own state enum through ToLaunchState, so both row kinds share
        /// one set of state values.
        /// </summary>
        [GridDisplay(IsDetail = true,   Resource = 21                              , ColumnOrder = 17, IsDisplay = false)]
        public abstract LaunchState LaunchState { get; }

        /// <summary>
        /// Visible twin of LaunchState; because LaunchState is computed, this text follows the
        /// subclass's current State property.
        /// </summary>
        [GridDisplay(IsDetail = true,  Resource = 22                               , ColumnOrder = 17, IsDisplay = true)]
        public string LaunchStateStr { get { return this.LaunchState.GetName(); } }

        [GridDisplay(IsDetail = false, Resource = 23                               , ColumnOrder = 18, IsDisplay = true) ]
        public string        MaintenanceStaffMailAddress { get; set; }

        /// <summary>
        /// Inspection rows copy Result at creation; accident rows have a value here only if Clone
        /// finds a matching property.
        /// </summary>
        [GridDisplay(IsDetail = true,  Resource = 24                               , ColumnOrder = 19, IsDisplay = false)  ]
        public McInspectionResultType Result { get; set; }

        [GridDisplay(IsDetail = false, Resource = 25                               , ColumnOrder = 19, IsDisplay = true)  ]
        public string        ResultStr { get { return Result.GetName(); } }

        /// <summary>
        /// Both the raw value and its visible name are centered in the grid.
        /// </summary>
        [GridDisplay(IsDetail = true,  Resource = 26                               , ColumnOrder = 20, IsDisplay = false, IsCenter = true)  ]
        public ImpactLevel   ImpactLevel                 { get; set; }

        [GridDisplay(IsDetail = false, Resource = 27                               , ColumnOrder = 20, IsDisplay = true, IsCenter = true)  ]
        public string        ImpactLevelStr              { get { return ImpactLevel.Name(); } }

        // ====



        public static List<KMV.DataSources.GridDisplayInfo> GetInfos()
        {
            // The length unit is passed only when a viewer service exists; otherwise null is
            // passed.
            return KMV.DataSources.GridDisplayInfo.GetDisplayColumns(typeof(McMaintenanceHistoryDataColumnsBase), Program.Viewer.Service?.AccountLengthUnit);
        }

        /// <summary>
        /// Returns true when the caller should reload; inspection rows return true only when the
        /// progress dialog closes with OK, and accident rows always return false.
        /// </summary>
        public abstract bool OnClicked(IWin32Window owner, McMaintenanceHistoryPlanSeq seq);


        /// <summary>
        /// Picks the row type from the models given: (maintenance item, inspection) gives an
        /// inspection row, (accident, document list) gives an accident row. Both slots must be
        /// filled and of the right type, or this throws ArgumentOutOfRangeException.
        /// </summary>
        public static McMaintenanceHistoryDataColumnsBase Create( MachineInfo mc,params object[] models)
        {
            // Both pairs are read from slots 0 and 1; the type casts decide which pair matched,
            // and the inspection pair is checked first.
            var maintItem = models.ValueOrDefault(0) as McMaintenanceItem;
            // The inspection pair and the accident pair read the same two slots, so at most one
            // pair's casts can succeed for a given call.
            var inspection = models.ValueOrDefault(1) as McInspection;
            var accident = models.ValueOrDefault(0) as GalleVio.AzureDb.McAccident;
            var docInfos = models.ValueOrDefault(1) as List<GalleVio.AzureDb.McAccidentDocumentInfo>;

            // For example, Create(mc, item, inspection) leaves accident and docInfos null through
            // the failed casts and takes this branch.
            if(maintItem != null && inspection != null)
            {
                // The machine passed in becomes McInfo, which feeds every location column of the
                // new row.
                return McInspectionHistoryData.Create( mc, maintItem, inspection );
            }
            else if (accident != null && docInfos != null)
            {
                // This path also marks the McAccident object itself as having documents or not.
                return McAccidentHistoryData.Create( mc, accident, docInfos );
            }
            else
            {
                // A mixed pair such as (maintenance item, document list) fails both checks and
                // ends here, with no message attached.
                throw new System.ArgumentOutOfRangeException();
            }

        }

        /// <summary>
        /// Looks up text number no in the resource group named McMaintenanceHistoryColumnsBase.
        /// </summary>
        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("McMaintenanceHistoryColumnsBase", no);
        }
    }
}
