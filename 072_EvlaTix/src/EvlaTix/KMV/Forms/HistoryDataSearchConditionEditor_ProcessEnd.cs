/*
 * Edits the search condition for process-end history and fetches matching rows, in the same round
 * trip as the other message types. ConfigToCtl fills the date, sort, machine, tool-number,
 * work-ID, work-parts-name, main-program and tool-ID controls from Config, and CtlToConfig reads
 * them back. For grid display, GetData also runs the quality-data and 3D-data checks on the
 * returned rows. Reset also clears the work-parts-number and process-name filters, which neither
 * copy method touches.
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
        IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>
    {
        /// <summary>
        /// Casts this to the interface so the explicitly implemented Config is reachable inside the
        /// class.
        /// </summary>
        private IHistoryDataSearchConditionEditor<ProcessEndSearchCondition> ProcessEnd => this;

        #region IHistoryDataSearchConditionEditor<ProcessEndSearchCondition> members
        /// <summary>
        /// Get-only and initialised here with a new condition, so it is set before any member
        /// below runs.
        /// </summary>
        ProcessEndSearchCondition IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>.Config { get; } = new ProcessEndSearchCondition();
        MessageType IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>.Type => MessageType.PROCESS_END;

        void IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>.ConfigToCtl()
        {
            var con = ProcessEnd.Config;
            dateRangeCtrl.SetValue(con.FromDate, con.ToDate);
            SetSortColumn<ProcessEndColumns>(con.SortColumn, con.Acending);
            pnlMcSearch.TitleChecked = con.McIdFilterEnabled;
            RefreshSelectedMcInfos(con);
            toolNoSelectCtrl.TitleChecked = con.ToolNoFilterEnabled;
            // The condition holds tool numbers as integers, and they are shown as strings. A null
            // list passes null to SetItems.
            toolNoSelectCtrl.SetItems(con.SelectedToolNoList?.Select(x => x.ToString()));
            chkWorkId.Checked = con.WorkIdFilterEnabled;
            // A null or empty list becomes a new list, otherwise a copy. The three lines below
            // follow the same pattern.
            SelectedWorkIds = con.SelectedWorkIdList.IsNullOrEmpty()? new() : con.SelectedWorkIdList.ToList();
            chkWorkPartsName.Checked = con.WorkPartsNameFilterEnabled;
            SelectedWorkPartsNames = con.SelectedWorkPartsNameList.IsNullOrEmpty() ? new() : con.SelectedWorkPartsNameList.ToList();
            chkMainProgram.Checked = con.MainProgramFilterEnabled;
            SelectedMainPrograms = con.SelectedMainProgramList.IsNullOrEmpty() ? new() : con.SelectedMainProgramList.ToList();
            chkToolId.Checked = con.ToolIdFilterEnabled;
            SelectedToolIds = con.SelectedToolIdList.IsNullOrEmpty() ? new() : con.SelectedToolIdList.ToList();
        }

        void IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>.CtlToConfig()
        {
            var con = ProcessEnd.Config;
            (con.FromDate, con.ToDate) = dateRangeCtrl.GetValue();
            con.SortColumn = sortColumnCtrl.PropertyName;
            con.Acending = sortColumnCtrl.Ascending;
            con.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            // Machine IDs are stored whatever the state of the machine-filter checkbox.
            con.SelectedMcIdList = GetSelectedMcIds();
            con.WorkIdFilterEnabled = chkWorkId.Checked;
            // A disabled filter stores null, and an enabled one stores a copy of the selection.
            con.SelectedWorkIdList = con.WorkIdFilterEnabled ? SelectedWorkIds.ToList() : null;
            con.ToolNoFilterEnabled = toolNoSelectCtrl.TitleChecked;
            // Tool numbers are parsed back with ToInt and stored even when the tool-number filter
            // is off, unlike the work-ID, name, program and tool-ID lists.
            con.SelectedToolNoList = toolNoSelectCtrl.GetItems().Select(x => x.ToInt()).ToList();
            con.WorkPartsNameFilterEnabled = chkWorkPartsName.Checked;
            con.SelectedWorkPartsNameList = con.WorkPartsNameFilterEnabled ? SelectedWorkPartsNames.ToList() : null;
            con.MainProgramFilterEnabled = chkMainProgram.Checked;
            con.SelectedMainProgramList = con.MainProgramFilterEnabled ? SelectedMainPrograms.ToList() : null;
            con.ToolIdFilterEnabled = chkToolId.Checked;
            con.SelectedToolIdList = con.ToolIdFilterEnabled ? SelectedToolIds.ToList() : null;
        }

        (IList, int, string) IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The service takes limit before offset.
            SearchResult<ProcessEnd> s = Program.Service.SearchDwhProcessEnd(ProcessEnd.Config, limit, offset);
            List<ProcessEndColumns> list = s.ResultList.Select(s => s.ToColumns()).ToList();
            // The two checks run only for grid display. They receive the same list that is
            // returned, so whatever they set on the rows appears in the result.
            if (forGrid)
            {
                CheckQualityDataEnabled(list);
                Check3DDataEnabled(list);
            }
            return (list, s.Count, s.Message);
        }

        /// <summary>
        /// Process end shows five condition panels besides the common date, sort and machine
        /// controls.
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>.SetConditionVisibility()
        {
            // 工具番号
            toolNoSelectCtrl.Visible = true;
            // 主プログラム
            pnlMainProgram.Visible = true;
            // 工作物名
            pnlWorkPartsName.Visible = true;
            // 制御装置ID
            pnlWorkId.Visible = true;
            // 工具ID
            pnlToolId.Visible = true;
        }

        void IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>.Reset()
        {
            var con = ProcessEnd.Config;
            // Resets to today's date, sorted by StartDate ascending, with all filters off and
            // lists null. The work-parts-number and process-name lines are the only place this
            // file sets those filters.
            con.FromDate = DateTime.Today;
            con.ToDate = DateTime.Today;
            con.SortColumn = nameof(ProcessEndColumns.StartDate);
            con.Acending = true;
            con.McIdFilterEnabled = false;
            con.SelectedMcIdList = null;
            con.WorkIdFilterEnabled = false;
            con.SelectedWorkIdList = null;
            con.ToolNoFilterEnabled = false;
            con.SelectedToolNoList = null;
            con.WorkPartsNoFilterEnabled = false;
            con.SelectedWorkPartsNoList = null;
            con.WorkPartsNameFilterEnabled = false;
            con.SelectedWorkPartsNameList = null;
            con.ProcessNameFilterEnabled = false;
            con.SelectedProcessNameList = null;
            con.MainProgramFilterEnabled = false;
            con.SelectedMainProgramList = null;
            con.ToolIdFilterEnabled = false;
            con.SelectedToolIdList = null;
        }

        void IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>.Validate()
        {
        }
        #endregion IHistoryDataSearchConditionEditor<ProcessEndSearchCondition> members
    }
}
