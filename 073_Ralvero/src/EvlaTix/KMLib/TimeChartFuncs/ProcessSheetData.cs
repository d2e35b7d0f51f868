/*
 * Builds one row of the Process sheet in the time-chart Excel export: one machining span with the
 * main program's part details, the machine's location details, and then the time spent in each
 * program-execution operation state. The first 20 values match the 20 fixed headers. After them,
 * the values follow OperationTimes.Keys while the headers follow WriteOperationTypes, so the
 * columns line up only while the dictionary holds exactly those types in that order. CycleTime
 * totals the per-state times.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.Mc;
using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio;

namespace EvlaTix.KMLib.TimeChartFuncs
{
    /// <summary>
    /// 工程解析データ
    /// </summary>
    class ProcessSheetData : TimeChartExcelDataBase, ITimeChartExcelData
    {
        #region プロパティ
        public override string SheetName => "Process";

        public override DateTime BeginDate { get; set; }
        public override DateTime EndDate { get; set; }
        public double CycleTime
        {
            get
            {
                // Summed on every read from the current dictionary, so it tracks later updates;
                // times of 12.5 and 3.0 give 15.5, and an empty dictionary gives 0.
                return OperationTimes.Sum(x => x.Value);
            }
        }
        public McPrgInfo MainPgInfo { get; set; } = new McPrgInfo();
        public string WorkId { get; set; }
        public MachineInfoKey MachineInfo { get; set; } = new MachineInfoKey();

        public Dictionary<OperationType, double> OperationTimes { get; set; }
        public override int PathNo { get; set; }
        #endregion

        public ProcessSheetData()
        {
            //対象の稼働状態を０分で初期化
            OperationTimes = new Dictionary<OperationType, double>();
            OperationTimes.Initialize(WriteOperationTypes, _ => 0.0);
        }

        /// <summary>
        /// ToList copies PrgExecTypes into a new list on every access, so removing Warm here never
        /// changes the shared source; warm-up time therefore gets neither a seeded entry nor a
        /// header column.
        /// </summary>
        private static List<OperationType> WriteOperationTypes
        {
            get
            {
                var list = OperationTypeMixIn.PrgExecTypes.ToList();
                if (list.Contains(OperationType.Warm))
                {
                    list.Remove(OperationType.Warm);
                }
                return list;
            }
        }

        /// <summary>
        /// These explicit interface members forward to the overrides, so code reading through
        /// ITimeChartExcelData gets the same sheet name and headers.
        /// </summary>
        string ITimeChartExcelData.SheetName => SheetName;
        List<string> ITimeChartExcelData.HeaderStrs => HeaderStrs;
        public override List<object> GetDataWriteData()
        {
            var list = new List<object>();

            list.Add(BeginDate);
            list.Add(EndDate);

            list.Add(MainPgInfo.PartCode);
            list.Add(MainPgInfo.PartName);
            list.Add(MainPgInfo.ProcessName);

            list.Add(CycleTime);
            list.Add(MainPgInfo.Material);
            list.Add(MainPgInfo.HeatTreatmentSymbol);
            // WorkId has no initializer, so it writes null when never set.
            list.Add(WorkId);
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

            // One-based in the sheet: PathNo 0 writes 1.
            list.Add(PathNo + 1);

            //作業時間を追加
            foreach (var key in OperationTimes.Keys.ToList())
            {
                list.Add(OperationTimes[key]);
            }

            return list;
        }

        public override List<string> HeaderStrs
        {
            get
            {
                var st = new List<string>();
                st.Add(ResStr(1));
                st.Add(ResStr(2));
                st.Add(ResStr(3));
                st.Add(ResStr(4));
                st.Add(ResStr(5));
                st.Add(ResStr(6));
                st.Add(ResStr(7));
                st.Add(ResStr(8));
                st.Add(ResStr(9));
                st.Add(ResStr(10));
                st.Add(ResStr(11));
                st.Add(ResStr(12));
                st.Add(ResStr(13));
                st.Add(ResStr(14));
                st.Add(ResStr(15));
                st.Add(ResStr(16));
                st.Add(ResStr(17));
                st.Add(ResStr(18));
                st.Add(ResStr(19));
                st.Add(ResStr(20));

                //作業名称を追加
                foreach (var key in WriteOperationTypes)
                {
                    // Resource 21 is a format string that takes the type's name as its argument,
                    // giving one header per written type; with three types the header list has 23
                    // entries.
                    st.Add(string.Format(ResStr(21), key.Name()));
                }
                return st;
            }
        }

        static string ResStr(int no)
        {
            return App.ResStr.Get(nameof(ProcessSheetData), no);
        }
    }
}
