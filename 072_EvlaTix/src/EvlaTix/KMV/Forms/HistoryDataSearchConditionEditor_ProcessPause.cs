/*
 * Edits the search condition for process-pause history, using the same Config, ConfigToCtl,
 * CtlToConfig, GetData and Reset round trip as the other message types. Pause factors are stored
 * in the condition as comment strings but selected in the editor as PauseReasons values, so the
 * two copy methods convert between them. The tool-number, work, main-program and stop-M-code
 * filters are grouped objects with Enabled and Info. A disabled or reset group holds an empty list
 * rather than null.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// 新規メジャパイ専用
    /// </summary>
    public partial class HistoryDataSearchConditionEditor : ConfigCtlBase,
        IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>
    {
        /// <summary>
        /// Casts this to the interface so the explicitly implemented Config is reachable.
        /// </summary>
        private IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition> ProcessPause => this;

        #region IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition> members
        ProcessPauseSearchCondition IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>.Config { get; } = new ProcessPauseSearchCondition();
        MessageType IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>.Type => MessageType.PROCESS_PAUSE;

        void IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>.ConfigToCtl()
        {
            var con = ProcessPause.Config;
            dateRangeCtrl.SetValue(con.FromDate, con.ToDate);
            SetSortColumn<ProcessPauseColumns>(con.SortColumn, con.Acending);
            pnlMcSearch.TitleChecked = con.McIdFilterEnabled;
            RefreshSelectedMcInfos(con);
            chkPauseFactor.Checked = con.PauseFactorFilterEnabled;
            // A null factor list is treated as empty, which leaves no reason selected.
            var pauseFactors = con.SelectedPauseFactorList ?? new List<string>();
            List<PauseReasons> list = new();
            foreach (PauseReasons reason in PauseReasonsMixin.GetAllwithoutNone())
            {
                // A reason is selected when its first comment is in the stored list. A reason
                // whose comments give ["A","B"] is stored as ["A","B"] by CtlToConfig and, on
                // reading back, matches because "A" is present.
                if (pauseFactors.Contains(PauseReasonsMixin.Comments(reason).FirstOrDefault()))
                {
                    list.Add(reason);
                }
            }
            // The selected pause factors are cleared and refilled in place rather than assigned a
            // new list.
            SelectedPauseFactors.Clear();
            SelectedPauseFactors.AddRange(list);

            toolNoSelectCtrl.TitleChecked = con.ToolNo.Enabled;
            // Stored tool numbers are converted to strings for the control. A null Info becomes an
            // empty list.
            toolNoSelectCtrl.SetItems(con.ToolNo.Info?.ToList(x => x.ToString()) ?? new());
            chkWorkId.Checked = con.WorkId.Enabled;
            SelectedWorkIds = con.WorkId.Info?.ToList() ?? new();
            chkWorkPartsName.Checked = con.WorkPartsName.Enabled;
            SelectedWorkPartsNames = con.WorkPartsName.Info?.ToList() ?? new();
            chkMainProgram.Checked = con.MainProgram.Enabled;
            SelectedMainPrograms = con.MainProgram.Info?.ToList() ?? new();
            chkStopMCodeSelect.TitleChecked = con.StopMCode.Enabled;
            // The stop-M-code items are passed as stored, with no copy and no null replacement.
            chkStopMCodeSelect.SetItems(con.StopMCode.Info);
        }

        void IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>.CtlToConfig()
        {
            var con = ProcessPause.Config;
            (con.FromDate, con.ToDate) = dateRangeCtrl.GetValue();
            con.SortColumn = sortColumnCtrl.PropertyName;
            con.Acending = sortColumnCtrl.Ascending;
            con.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            con.SelectedMcIdList = GetSelectedMcIds();
            con.PauseFactorFilterEnabled = chkPauseFactor.Checked;
            // When enabled, every comment of every selected reason is stored, flattened into one
            // list. When disabled, null is stored.
            con.SelectedPauseFactorList = !con.PauseFactorFilterEnabled ? null : SelectedPauseFactors.SelectMany(x => x.Comments()).ToList();

            con.ToolNo.Enabled = toolNoSelectCtrl.TitleChecked;
            // ItemsをintにしてListにしてconに代入しています
            con.ToolNo.Info = con.ToolNo.Enabled ? toolNoSelectCtrl.GetItems().ToList(x => x.ToInt()) : new();
            con.WorkId.Enabled = chkWorkId.Checked;
            con.WorkId.Info = con.WorkId.Enabled ? SelectedWorkIds.ToList() : new();
            con.WorkPartsName.Enabled = chkWorkPartsName.Checked;
            con.WorkPartsName.Info = con.WorkPartsName.Enabled ? SelectedWorkPartsNames.ToList() : new();
            con.MainProgram.Enabled = chkMainProgram.Checked;
            con.MainProgram.Info = con.MainProgram.Enabled ? SelectedMainPrograms.ToList() : new();
            con.StopMCode.Enabled = chkStopMCodeSelect.TitleChecked;
            // The stop-M-code items are stored as GetItems returns them, with no conversion.
            con.StopMCode.Info = con.StopMCode.Enabled ? chkStopMCodeSelect.GetItems() : new();
        }

        (IList, int, string) IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The service takes limit before offset. forGrid does not change the result for this
            // type.
            SearchResult<ProcessPause> s = Program.Service.SearchDwhProcessPause(ProcessPause.Config, limit, offset);
            return (s.ResultList.Select(s => s.ToColumns()).ToList(), s.Count, s.Message);
        }

        /// <summary>
        /// Process pause shows six condition controls, including the pause-factor and stop-M-code
        /// selectors.
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>.SetConditionVisibility()
        {
            pnlPauseFactor.Visible = true;
            toolNoSelectCtrl.Visible = true;
            pnlWorkId.Visible = true;
            pnlWorkPartsName.Visible = true;
            pnlMainProgram.Visible = true;
            chkStopMCodeSelect.Visible = true;
        }

        void IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>.Reset()
        {
            // Resets to today's date, sorted by StartDate ascending, with all filters off. Each
            // grouped filter gets a new empty Info, including work-parts-number and process-name,
            // which the copy methods do not use.
            var con = ProcessPause.Config;
            con.FromDate = DateTime.Today;
            con.ToDate = DateTime.Today;
            con.SortColumn = nameof(ProcessPauseColumns.StartDate);
            con.Acending = true;
            con.McIdFilterEnabled = false;
            con.SelectedMcIdList = null;
            con.PauseFactorFilterEnabled = false;
            con.SelectedPauseFactorList = null;
            con.ToolNo.Enabled = false;
            con.ToolNo.Info = new();
            con.WorkId.Enabled = false;
            con.WorkId.Info = new();
            con.WorkPartsNo.Enabled = false;
            con.WorkPartsNo.Info = new();
            con.WorkPartsName.Enabled = false;
            con.WorkPartsName.Info = new();
            con.ProcessName.Enabled = false;
            con.ProcessName.Info = new();
            con.MainProgram.Enabled = false;
            con.MainProgram.Info = new();
            con.StopMCode.Enabled = false;
            con.StopMCode.Info = new();
        }

        void IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>.Validate()
        {
        }
        #endregion IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition> members
    }
}
