/*
 * Declares what a process-end search is narrowed by: a FromDate to ToDate range, a sort column
 * with its direction, and, per filtered field, an enabled flag paired with a list of selected
 * values.
 */
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions.Plugin
{
    public interface IProcessEndSearchCondition : IMcIdSelectableCondition
    {
        DateTime FromDate { get; set; }
        DateTime ToDate { get; set; }
        bool Acending { get; set; }
        string SortColumn { get; set; }
        /// <summary>
        /// Each ...FilterEnabled flag is paired with the Selected...List after it;
        /// SelectedToolNameList has no flag of its own, and the tool-number list holds ints, not
        /// strings.
        /// </summary>
        bool WorkIdFilterEnabled { get; set; }
        List<string> SelectedWorkIdList { get; set; }
        List<string> SelectedToolNameList { get; set; }
        bool ToolNoFilterEnabled { get; set; }
        List<int> SelectedToolNoList { get; set; }
        bool WorkPartsNoFilterEnabled { get; set; }
        List<string> SelectedWorkPartsNoList { get; set; }
        bool WorkPartsNameFilterEnabled { get; set; }
        List<string> SelectedWorkPartsNameList { get; set; }
        bool ProcessNameFilterEnabled { get; set; }
        List<string> SelectedProcessNameList { get; set; }
        bool MainProgramFilterEnabled { get; set; }
        List<string> SelectedMainProgramList { get; set; }
        bool ToolIdFilterEnabled { get; set; }
        List<string> SelectedToolIdList { get; set; }
    }
}
