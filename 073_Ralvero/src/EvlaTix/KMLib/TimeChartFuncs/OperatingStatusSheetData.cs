/*
 * Builds one row of the OperatingStatus sheet in the time-chart Excel export: a time span spent in
 * one operation state, with the main program's part details and the machine's location details.
 * HeaderStrs and GetDataWriteData both yield 21 entries in matching order, so header i labels
 * value i. Adding a value means adding a header resource in the same position.
 */
using EvlaTix.KMLib.Mc;
using System;
using System.Collections.Generic;
using GalleVio;

namespace EvlaTix.KMLib.TimeChartFuncs
{
    /// <summary>
    /// 機械稼働状態データ
    /// </summary>
    class OperatingStatusSheetData : TimeChartExcelDataBase
    {
        #region プロパティ
        public override DateTime BeginDate { get; set; }
        public override DateTime EndDate { get; set; }
        public override string SheetName => "OperatingStatus";

        public override int PathNo { get; set; }
        public OperationType OperationType { get; set; }
        /// <summary>
        /// MachineInfo and MainPgInfo start as new instances, so a row whose caller never set them
        /// still writes their member values instead of failing on null.
        /// </summary>
        public MachineInfoKey MachineInfo { get; set; } = new MachineInfoKey();

        public string WorkIds { get; set; } = "";
        public McPrgInfo MainPgInfo { get; set; } = new McPrgInfo();
        #endregion

        public override List<string> HeaderStrs =>
            new List<string>
            {
                ResStr(1), ResStr(2), ResStr(3), ResStr(4), ResStr (5),
                ResStr(6), ResStr(7), ResStr(8), ResStr(9), ResStr (10),
                ResStr(11), ResStr(12), ResStr(13), ResStr(14), ResStr(15),
                ResStr(16), ResStr(17), ResStr(18), ResStr(19), ResStr(20),ResStr(21),
            };

        public override List<object> GetDataWriteData()
        {
            var list = new List<object>();
            list.Add(BeginDate);
            list.Add(EndDate);

            list.Add(MainPgInfo.PartCode);
            list.Add(MainPgInfo.PartName);
            list.Add(MainPgInfo.ProcessName);

            // Length of the span in minutes as a double: 10:00 to 10:45 gives 45.0.
            list.Add((EndDate - BeginDate).TotalMinutes);
            list.Add(MainPgInfo.Material);
            list.Add(MainPgInfo.HeatTreatmentSymbol);
            list.Add(WorkIds);
            list.Add(MainPgInfo.Name);

            list.Add(MachineInfo.McId);
            list.Add(MachineInfo.Country);
            list.Add(MachineInfo.Company);
            list.Add(MachineInfo.Factory);
            list.Add(MachineInfo.Building);
            list.Add(MachineInfo.LineName);
            list.Add(MachineInfo.Name);
            list.Add(MachineInfo.FocusType);
            list.Add(MachineInfo.McType);

            // PathNo is held zero-based and written one-based, so path 0 shows as 1.
            list.Add(PathNo + 1);
            list.Add(OperationType.Name());

            return list;
        }

        static string ResStr(int no)
        {
            return App.ResStr.Get(nameof(OperatingStatusSheetData), no);
        }
    }
}
