/*
 * Holds the choices that a multi-step kaizen analysis carries from one step to the next. Only the
 * machine IDs and the start and end months are registered with the IniFlow built in the
 * constructor, so only those go through ReadInner and WriteInner. The flow also calls ClearInfos
 * when reading, which resets the per-step choices to their defaults. CopyAllInfos moves the step
 * choices from another instance, and Validate keeps the month range in order.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Xml.Serialization;

using Microsoft.VisualBasic;

using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KMLib;
using EvlaTix.KMVL.KaizenApps;

using EvlaTix.KaizenApp.Controls;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KaizenApp.WorkerLink;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio;
using GalleVio.SqlServerModel;
using GalleVio.KaizenApps;

namespace EvlaTix.KaizenApp
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    class KaizenStepConfig : ConfigBase
    {
        public List<string> CurrentMcIds { get; set; }
        private IniFlow<KaizenStepConfig> Flow { get; }
        public List<string> McIds { get; set; }
        public PauseAggregateType PauseAggregateType { get; internal set; }
        public PauseReasonKey PauseReasonInfo { get; set; }

        public PipeProcessInfoKey ProcessInfo { get; set; }
        public string SelectedAlarmName { get; set; }
        public DateTime SelectedDate { get; set; }
        public ToolTimeFilterType SelectedFilterType { get; set; }
        public Step2BValueType Step2BValueType { get; set; }
        public GraphDataType SelectedGraphType { get; set; }
        public Step3GraphInfo Step3Graph { get; set; }
        public ToolingProcessKey ToolInfo { get; set; }

        protected override string DefaultFilePath => "";              //Will not be read or write from a file.

        /// <summary>
        /// The lines and the period are kept (the next wizard starts with them, a month ago by default); reading
        /// resets the selections made in the steps.
        /// </summary>
        public KaizenStepConfig()
        {
            // The default period is the previous month. StartMonth and EndMonth both get this
            // value, so a new config covers one month.
            var lastMonth = DateTime.Today.AddMonths(-1).ToFirstDayOfMonth();
            Flow = new IniFlow<KaizenStepConfig>(this);
            Flow.Add(x => x.McIds, new List<string>());
            Flow.Add(x => x.StartMonth, lastMonth);
            Flow.Add(x => x.EndMonth, lastMonth);
            // ClearInfos is registered as a read action, not as a stored value, so reading
            // restores the lines and period but resets every step selection.
            Flow.AddRead(ClearInfos);
            Clear();
        }

        /// <summary>
        /// Whole months are always covered: FromDate is the first day of StartMonth and ToDate is
        /// the last day of EndMonth. Equal start and end months give exactly one month.
        /// </summary>
        public DateTime FromDate => StartMonth.ToFirstDayOfMonth();

        public DateTime ToDate => EndMonth.ToLastDayOfMonth();

        public StopGraphValueType StopGraphValue { get; internal set; }
        public StopGraphType StopAggregateType { get; internal set; }
        public PartsNumKey StopPartsNum { get; set; }
        public Step3PotentialData Step3Potential { get; set; }
        public string Step3PotentialWorkMaterial { get; set; }

        public SubProcessKey SubProcessKey { get; set; }

        public OperationType AllWorkTimeOpeType { get; set; }
        public DateTime StartMonth { get; set; }
        public DateTime EndMonth { get; set; }

        public static int MonthRangeLimit => 12;       //開始月から終了月の（最大）月数。

        /// <summary>
        /// The only remapping is AllAlarm23 combined with AutoRunning, which is shown as
        /// UnconditionalStop. Every other combination shows SelectedGraphType unchanged.
        /// </summary>
        public GraphDataType DisplaySelectedGraphType
        {
            get
            {
                if (SelectedGraphType == GraphDataType.AllAlarm23)
                {
                    if (AllWorkTimeOpeType == OperationType.AutoRunning)
                        return GraphDataType.UnconditionalStop;
                }
                return SelectedGraphType;
            }
        }

        public StopGraphType WorkTimeStopGraph { get; set; }

        public StopSortType StopDetGraphType { get; set; }

        public StopPartsNameKey StopDetPNumKey { get; set; }

        public ToolCategory Step3PToolCategory { get; set; }

        /// <summary>
        /// McIds, StartMonth and EndMonth are left alone here. The key objects are replaced with
        /// fresh instances, so no earlier key object stays shared with this config.
        /// </summary>
        public void ClearInfos()
        {
            Step3PotentialWorkMaterial = "";
            Step3Potential = null;
            StopPartsNum = null;
            StopAggregateType = StopGraphType.PreviousNext;
            StopGraphValue = StopGraphValueType.Count;

            SelectedDate = DateTime.Now.AddMonths(-1).Date;
            ToolInfo = new ToolingProcessKey();
            Step3Graph = new Step3GraphInfo();
            SelectedGraphType = GraphDataType.ToolP;
            SelectedFilterType = ToolTimeFilterType.ByNo;
            SelectedAlarmName = "";
            ProcessInfo = new PipeProcessInfoKey();
            PauseReasonInfo = new PauseReasonKey();
            PauseAggregateType = PauseAggregateType.PauseReason;
            CurrentMcIds = new List<string>();
            SubProcessKey = new SubProcessKey();
            AllWorkTimeOpeType = OperationType.Stopped;
        }

        /// <summary>
        /// McIds and CurrentMcIds are filled through Initialize, and ToolInfo, PauseReasonInfo,
        /// Step3Graph and SubProcessKey through CopyFrom, so those target objects must not be null.
        /// ProcessInfo, StopPartsNum and Step3Potential are assigned as references and end up
        /// shared with src. StartMonth, EndMonth, WorkTimeStopGraph, StopDetGraphType,
        /// StopDetPNumKey, Step2BValueType and Step3PToolCategory are not copied.
        /// </summary>
        public void CopyAllInfos(KaizenStepConfig src)
        {
            McIds.Initialize(src.McIds);
            CurrentMcIds.Initialize(src.CurrentMcIds);
            SelectedDate = src.SelectedDate;
            SelectedGraphType = src.SelectedGraphType;
            ToolInfo.CopyFrom(src.ToolInfo);
            PauseReasonInfo.CopyFrom(src.PauseReasonInfo);
            PauseAggregateType = src.PauseAggregateType;
            ProcessInfo = src.ProcessInfo;
            SelectedFilterType = src.SelectedFilterType;
            SelectedAlarmName = src.SelectedAlarmName;
            StopGraphValue = src.StopGraphValue;
            StopAggregateType = src.StopAggregateType;
            StopPartsNum = src.StopPartsNum;
            Step3Potential = src.Step3Potential;
            Step3Graph.CopyFrom(src.Step3Graph);
            SubProcessKey.CopyFrom(src.SubProcessKey);
            Step3PotentialWorkMaterial = src.Step3PotentialWorkMaterial;
            
            AllWorkTimeOpeType = src.AllWorkTimeOpeType;
        }

        /// <summary>
        /// The result is whatever the flow's read reports for the registered values.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        /// <summary>
        /// A reversed range collapses to one month. For example, a start in March and an end in
        /// January makes the end March too.
        /// </summary>
        public override void Validate()
        {
            if (EndMonth < StartMonth)
                EndMonth = StartMonth;
        }

        /// <summary>
        /// The all flag is handed to the flow unchanged, and the flow writes only the three
        /// registered values.
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
