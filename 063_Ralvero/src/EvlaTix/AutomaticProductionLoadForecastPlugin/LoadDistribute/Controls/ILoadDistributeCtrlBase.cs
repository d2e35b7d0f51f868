using System;
using Ralvero.Common.UI;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls
{
    /// <summary>
    /// A page of the load distribution study (monthly plan, operation rate, load, results graph), as LoadDistributeForm drives it
    /// </summary>
    internal interface ILoadDistributeCtrlBase
    {
        LoadDistributeSeq Seq { get; set; }
        event EventHandler CtrlChange;
        DataGridViewEx DataDgv { get; }
        void Init();
        void Draw(bool refreshData);
        void EditorUpdate(bool doCtrlToConfig);
        void ExcelOutPreProc();
        void ExcelOutAfterProc();
        void EXCELSheetAction(string name, string filePath);
    }
}
