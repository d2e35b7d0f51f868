/*
 * Edits the search condition for measurement start/end history inside the shared condition editor,
 * which implements one editor interface per message type. The interface's Config holds the
 * condition. Reset writes the defaults into it, ConfigToCtl copies it onto the shared controls,
 * and CtlToConfig copies the control values back. GetData queries the service with Config alone,
 * so edits reach the search only after CtlToConfig has run.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using static Ralvero.Common.Utils;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// 新規メジャパイ専用
    /// </summary>
    public partial class HistoryDataSearchConditionEditor : ConfigCtlBase,
        IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>
    {
        /// <summary>
        /// Casts this to the interface so the private code can reach members that are implemented
        /// explicitly, such as Config.
        /// </summary>
        private IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition> MeasStartEnd => this;

        #region IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition> members
        /// <summary>
        /// Get-only auto property initialized with a new condition, so ConfigToCtl, CtlToConfig and
        /// Reset never see null.
        /// </summary>
        MeasStartEndSearchCondition IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>.Config { get; } = new MeasStartEndSearchCondition(MessageType.MeasStartEnd);
        MessageType IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>.Type => MessageType.MEAS_START_END;

        void IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>.ConfigToCtl()
        {
            ConfigToCtl(MeasStartEnd.Config);
        }

        private void ConfigToCtl(MeasStartEndSearchCondition condition)
        {
            dateRangeCtrl.SetValue(condition.FromDate, condition.ToDate);
            SetSortColumn<MeasStartEndColumns>(condition.SortColumn, condition.Acending);
            pnlMcSearch.TitleChecked = condition.McIdFilterEnabled;
            // Refreshes the machine selection shown from the condition, after the machine-filter
            // checkbox has been set.
            RefreshSelectedMcInfos(condition);
            chkPcName.Checked = condition.PcNameFilterEnabled;
            // A null or empty list becomes a new empty list. Any other list is copied with ToList,
            // so editing the selection does not change the condition's list.
            SelectedPcNames = condition.SelectedPcNameList.IsNullOrEmpty() ? new() : condition.SelectedPcNameList.ToList();
        }

        void IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>.CtlToConfig()
        {
            CtlToConfig(MeasStartEnd.Config);
        }
        private void CtlToConfig(MeasStartEndSearchCondition condition)
        {
            (condition.FromDate, condition.ToDate) = dateRangeCtrl.GetValue();
            condition.SortColumn = sortColumnCtrl.PropertyName;
            condition.Acending = sortColumnCtrl.Ascending;
            condition.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            // The selected machine IDs are stored even when the machine filter is off, unlike the
            // PC names below.
            condition.SelectedMcIdList = GetSelectedMcIds();
            condition.PcNameFilterEnabled = chkPcName.Checked;
            // When the PC-name filter is unchecked the list is stored as null, so the selection is
            // dropped. When it is checked, a copy is stored.
            condition.SelectedPcNameList = condition.PcNameFilterEnabled ? SelectedPcNames.ToList() : null;
        }

        (IList, int, string) IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The service takes limit before offset, the reverse of this method's parameter order.
            SearchResult<MeasStartEnd> s = Program.Service.SearchDwhMeasStartEnd(MeasStartEnd.Config, limit, offset);
            // Maps each result row to its column object and returns the rows, the total count and
            // the service message.
            return (s.ResultList.Select(s => s.ToColumns()).ToList(), s.Count, s.Message);
        }

        void IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>.SetConditionVisibility()
        {
            SetConditionVisibility(MeasStartEnd.Config);
        }

        private void SetConditionVisibility(MeasStartEndSearchCondition a)
        {
            // The PC-name panel is the only condition panel this type makes visible.
            pnlPcName.Visible = true;
        }

        void IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>.Reset()
        {
            Reset(MeasStartEnd.Config);
        }

        private void Reset(MeasStartEndSearchCondition condition)
        {
            // The defaults give a range from today to today, sorted by StartDate ascending, with
            // every filter off and its list null.
            condition.FromDate = DateTime.Today;
            condition.ToDate = DateTime.Today;
            condition.SortColumn = nameof(MeasStartEndColumns.StartDate);
            condition.Acending = true;
            condition.McIdFilterEnabled = false;
            condition.SelectedMcIdList = null;
            condition.PcNameFilterEnabled = false;
            condition.SelectedPcNameList = null;
        }

        void IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>.Validate()
        {
        }
        #endregion IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition> members
    }
}
