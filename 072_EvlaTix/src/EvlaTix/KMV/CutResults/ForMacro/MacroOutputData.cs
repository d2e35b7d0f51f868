/*
 * Groups rows of cut-result data into calculation records and builds a per-tool Pareto summary
 * from them. PrepareCalcSheetData uses two MacroStateParam objects to walk the rows: next holds
 * the row just read, and curr holds the previous row's parameters plus the counts gathered since
 * the last split. It emits a CalcData entry whenever the tool, program, spindle speed, feed or
 * cutting state changes. GetToolInfo adds unknown tools to the shared tool dictionary, so
 * PrepareParetoSheet must run afterwards with that same dictionary. It then sums times per tool,
 * sorts tools by total time and stores running totals.
 */
using GalleVio;
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KMV.CutResults.ForMacro
{
    internal class MacroOutputData
    {
        /// <summary>
        /// Each of these three labels is compared with the operation column in the switch, which
        /// picks the counter to increment. Being expression-bodied, each one calls RemoveWPipe
        /// again on every access.
        /// </summary>
        private static string CutStr => "||加工||".RemoveWPipe();

        private static string FeedStr => "||早送り||".RemoveWPipe();

        private static string AtcApcStr => "||ATC.APC等||".RemoveWPipe();

        public double TotalProcessTime { get; set; }

        public double TotalRapidFeedTime { get; set; }

        public double TotalATCTime { get; set; }

        public double AllTotalTime => TotalProcessTime + TotalRapidFeedTime + TotalATCTime;

        public List<CalcData> CalcSheetData { get; set; } = new List<CalcData>();

        public List<ParetoData> ParetoSheetData { get; set; } = new List<ParetoData>();


        /// <summary>
        /// Returns the seconds between the timestamps of the first two rows, so at least two
        /// non-null rows are required. Column 0 must supply yyyyMMdd, and the next three columns
        /// are zero-padded to HHmm, ss and fff. For example, 905 in column 1 becomes "0905", which
        /// is 09:05.
        /// </summary>
        private static double CalcDataInterval(List<object[]> rowDatas)
        {
            var FORMAT = "yyyyMMddHHmmssfff";

            var head = rowDatas[0];
            var second = rowDatas[1];

            var headDateTimeStr = head[0].ToString() + int.Parse(head[1].ToString()).ToString("D4") + int.Parse(head[2].ToString()).ToString("D2") + int.Parse(head[3].ToString()).ToString("D3");
            var secondDateTimeStr = second[0].ToString() + int.Parse(second[1].ToString()).ToString("D4") + int.Parse(second[2].ToString()).ToString("D2") + int.Parse(second[3].ToString()).ToString("D3");

            var headDateTime = DateTime.ParseExact(headDateTimeStr, FORMAT, System.Globalization.CultureInfo.InvariantCulture);
            var scondDateTime = DateTime.ParseExact(secondDateTimeStr, FORMAT, System.Globalization.CultureInfo.InvariantCulture);
            // A timestamp that does not form a valid yyyyMMddHHmmssfff string makes ParseExact
            // throw before this point.
            var interval = scondDateTime - headDateTime;


            return interval.TotalSeconds;
        }

        /// <summary>
        /// 計算シートデータを準備する
        /// </summary>
        /// <param name="crRows">切削結果データ</param>
        /// <param name="crHeaderNos">切削結果データのヘッダの列数</param>
        /// <param name="toolInfos">工具情報 工具Noをキー</param>
        public void PrepareCalcSheetData(List<object[]> crRows, CutResultHeaderNos crHeaderNos, Dictionary<string, ToolInfo> toolInfos, bool forOmMfg)
        {
            // curr lags next by one row: counts are added under curr's operation type, and then
            // curr takes over next's parameters.
            var next = new MacroStateParam();
            var curr = new MacroStateParam();
            // The invalid type sends the first row through Default with zero counts, so it only
            // loads parameters.
            curr.SetInvalidValue();

            // The interval is set once on both objects; Transition and ResetCount leave it
            // untouched.
            var interval = CalcDataInterval(crRows);
            next.DataIntervalSec = interval;
            curr.DataIntervalSec = interval;


            Skin.Log("PrepareCalcSheetData", () =>
            {
                foreach (var crRow in crRows) //一行ごとの計算データ（行の場所は列ヘッダから探してくる。）
                {
                    if (crRow != null)
                    {
                        // A null entry marks the end of the data. It makes next invalid, which
                        // forces the pending counts to be flushed.
                        next.SetParam(crRow, crHeaderNos);
                    }
                    else
                    {
                        next.SetInvalidValue();   // allRowsの終了点
                    }


                    var willContinue = false;

                    curr.OperationType.Switch()
                        .Case(CutStr, () =>
                        {
                            curr.ProcessCount++;
                        })
                        .Case(FeedStr, () =>
                        {
                            curr.RapidFeedCount++;
                        })
                        .Case(AtcApcStr, () =>
                        {
                            curr.ATCCount++;
                        })
                        .Default(() =>
                        {
                            // Rows whose operation is not cut, rapid feed or ATC/APC are skipped
                            // when curr holds no counts; otherwise the tool-change and end checks
                            // still run for the pending counts.
                            if (curr.ProcessCount + curr.RapidFeedCount + curr.ATCCount == 0)
                            {
                                curr.Transition(next);
                                willContinue = true;
                            }
                        });

                    if (willContinue == true)
                    {
                        continue;
                    }


                    if (curr.ToolNo != next.ToolNo)
                    {
                        HandleSeparatedTool();
                    }
                    else if (crRow == null)
                    {
                        // allRowsの終了点
                        HandleSeparatedOperation();
                    }
                    else
                    {
                        // Only a cutting state closes a group on a parameter change. Rapid-feed
                        // and ATC/APC counts stay in the open group until a cut split, a tool
                        // change or the end.
                        if (curr.OperationType == CutStr)
                        {
                            if (next.OperationType != CutStr
                                 || curr.PRGNo != next.PRGNo
                                 || !(curr.RpmNum).NearlyEquals(next.RpmNum)
                                 || !(curr.FeedSpeed).NearlyEquals(next.FeedSpeed))
                            {
                                HandleSeparatedOperation();
                            }

                        }
                    }


                    // Counts are not copied here, so they keep accumulating on curr until one of
                    // the Handle methods resets them.
                    curr.Transition(next);


                    // Writes curr's pending counts as a new CalcData. GetToolInfo may insert a
                    // placeholder tool into toolInfos at this point.
                    void HandleSeparatedOperation()
                    {
                        var curTool = toolInfos.GetToolInfo(curr.ToolNo);
                        CalcSheetData.Add(new CalcData(curr, curTool, forOmMfg));

                        curr.ResetCount();
                    }

                    // When the last record already belongs to curr's tool, the counts are merged
                    // into it rather than added as a new row. So a tool split earlier by a speed
                    // change still ends in one record at the tool change.
                    void HandleSeparatedTool()
                    {
                        if (CalcSheetData.Count == 0 || CalcSheetData.Last().Tool.No != curr.ToolNo)
                        {
                            HandleSeparatedOperation();
                        }
                        else
                        {
                            CalcSheetData.Last().AddCount(curr);

                            curr.ResetCount();
                        }
                    }
                }
            });

            //各作業終了秒の累積


            foreach (var calcData in CalcSheetData)
            {
                // Adds to whatever totals are already held; the properties are not reset
                // beforehand.
                TotalProcessTime += calcData.CuttingTime;
                TotalRapidFeedTime += calcData.FeedTime;
                TotalATCTime += calcData.AtcApcTime;
            }
        }

        /// <summary>
        /// Must be called after PrepareCalcSheetData, because it reads CalcSheetData and assumes
        /// the dictionary already holds the tools that method added.
        /// </summary>
        public void PrepareParetoSheet(Dictionary<string, ToolInfo> toolInfos)
        {
            RegisterDataPerToolInfo(toolInfos);
            
            AggregateTimePerTool();

            // The order by key from registration only decides the starting order; this sort
            // arranges tools by total time, largest first.
            ParetoSheetData.Sort(new ParetoDataDecendingComparer());
            
            AccumulateTotalTimeFromHead();
        }
        /// <summary>
        /// Creates one ParetoData per dictionary entry, ordered by key. Tools with no CalcData end
        /// up with zero times.
        /// </summary>
        private void RegisterDataPerToolInfo(Dictionary<string, ToolInfo> toolDic)
        {
            var toolInfos = toolDic
                .OrderBy(t => t.Key)
                .Select(t => t.Value);

            foreach (var t in toolInfos)
            {
                var data = new ParetoData();
                data.Tool = t;

                ParetoSheetData.Add(data);
            }
        }

        /// <summary>
        /// Matches CalcData records to each tool by tool number and sums the three time components.
        /// For example, two records of 10 s cut and 2 s feed give a CuttingTime of 20, a FeedTime
        /// of 4 and a TotalTime of 24.
        /// </summary>
        private void AggregateTimePerTool()
        {
            foreach (var pdata in ParetoSheetData)
            {
                var datas = CalcSheetData.FindAll(c => c.Tool.No == pdata.Tool.No);

                foreach (var d in datas)
                {
                    pdata.CuttingTime += d.CuttingTime;
                    pdata.FeedTime += d.FeedTime;
                    pdata.AtcApcTime += d.AtcApcTime;
                }

                pdata.TotalTime = pdata.CuttingTime + pdata.FeedTime + pdata.AtcApcTime;
            }
        }

        /// <summary>
        /// Stores for each item the sum of TotalTime from the head through itself. With sorted
        /// totals of 30, 20 and 10, the running totals are 30, 50 and 60, and
        /// AllAccumuratedTotalTime is 60 for every item.
        /// </summary>
        private void AccumulateTotalTimeFromHead()
        {
            var allTotalTime = ParetoSheetData.Sum(d => d.TotalTime);

            var enume = ParetoSheetData.AndIndex().Select(x => (index: x.Index, item: x.Item));
            foreach (var (index, item) in enume)
            {
                item.AccumuratedTotalTime = ParetoSheetData.Take(index + 1).Sum(d => d.TotalTime);
                item.AllAccumuratedTotalTime = allTotalTime;
            }
        }
    }

    internal class MacroStateParam
    {
        public string OperationType { get; set; }

        public string ToolNo { get; set; }

        public string PRGNo { get; set; }

        public double RpmNum { get; set; }

        public double FeedSpeed { get; set; }

        public double BAxis { get; set; }

        public double GCode { get; set; }

        public int ProcessCount { get; set; }

        public int RapidFeedCount { get; set; }

        public int ATCCount { get; set; }

        public double DataIntervalSec { get; set; }

        /// <summary>
        /// Loads one row by column positions. The speed, feed and B-axis cells must be boxed
        /// doubles or null, because the (double?) unboxing cast throws for any other type.
        /// </summary>
        public void SetParam(object[] crRow, CutResultHeaderNos crHeaderNos)
        {
            OperationType = crRow[crHeaderNos.Operation]?.ToString() ?? "";
            ToolNo = crRow[crHeaderNos.Tool]?.ToString() ?? "";
            PRGNo = crRow[crHeaderNos.PRG]?.ToString() ?? "";
            RpmNum = (double?)crRow[crHeaderNos.ModalS] ?? 0;
            FeedSpeed = (double?)crRow[crHeaderNos.ModalF] ?? 0;
            BAxis = (double?)crRow[crHeaderNos.AxisB] ?? 0;

            // Scans the comma-separated modal codes and keeps the last one that falls in either
            // range. For example, "17,56,90" sets GCode to 56. When no token qualifies, GCode
            // keeps its previous value.
            var gcodeStrs = (crRow[crHeaderNos.ModalG]?.ToString() ?? "").Split(',');
            foreach (var str in gcodeStrs)
            {
                if (double.TryParse(str, out var digit))
                {
                    if (CheckIsGCode(digit))
                    {
                        GCode = digit;
                    }
                }
            }

            bool CheckIsGCode(double value)
            {
                return value.IsBetween(54, 54.1) || value.IsBetween(55, 59);
            }
        }

        /// <summary>
        /// Marks the state as an operation that matches none of the switch cases. GCode and the
        /// counts are left as they are.
        /// </summary>
        public void SetInvalidValue()
        {
            OperationType = "INVALID_TYPE";
            ToolNo = "";
            PRGNo = "";
            RpmNum = 0;
            FeedSpeed = 0;
            BAxis = 0;
        }


        public void ResetCount()
        {
            ProcessCount = 0;
            RapidFeedCount = 0;
            ATCCount = 0;
        }

        /// <summary>
        /// Copies only the row parameters, so curr's counts and interval survive the step to the
        /// next row.
        /// </summary>
        public void Transition(MacroStateParam next)
        {
            OperationType = next.OperationType;
            ToolNo = next.ToolNo;
            PRGNo = next.PRGNo;
            RpmNum = next.RpmNum;
            FeedSpeed = next.FeedSpeed;
            BAxis = next.BAxis;
            GCode = next.GCode;
        }
    }


    /// <summary>
    /// One row of the Pareto sheet, holding one tool's summed times and its running total.
    /// </summary>
    internal class ParetoData
    {

        public ToolInfo Tool { get; set; }

        /// <summary>
        /// 切削時間(秒)
        /// </summary>
        public double CuttingTime { get; set; }

        /// <summary>
        /// 空切時間(送り時間) (秒)
        /// </summary>
        public double FeedTime { get; set; }

        /// <summary>
        /// ATC・APC操作時間(秒)
        /// </summary>
        public double AtcApcTime { get; set; }

        /// <summary>
        /// 合計時間(秒)
        /// </summary>
        public double TotalTime { get; set; }

        /// <summary>
        /// 累計合計時間 秒
        /// </summary>
        public double AccumuratedTotalTime { get; set; }

        /// <summary>
        /// 加工結果の全体の合計時間
        /// </summary>
        public double AllAccumuratedTotalTime { get; set; }

        /// <summary>
        /// 累積時間率
        /// </summary>
        public double AccumuratedTimePercentage
        {
            get
            {
                // Guards against a zero overall total by returning 0 instead of dividing.
                if (AllAccumuratedTotalTime != 0)
                {
                    return AccumuratedTotalTime / AllAccumuratedTotalTime;
                }
                else
                {
                    return 0;
                }
            }
        }
    }

    /// <summary>
    /// Orders by TotalTime descending: the larger total returns -1 and sorts first, and equal
    /// totals compare as 0.
    /// </summary>
    internal class ParetoDataDecendingComparer : IComparer<ParetoData>
    {
        public int Compare(ParetoData x, ParetoData y)
        {
            if (x.TotalTime == y.TotalTime)
            {
                return 0;
            }
            else
            {
                return (x.TotalTime < y.TotalTime) ? 1 : -1;
            }
        }
    }

    internal class ToolInfo
    {
        public ToolInfo() { }

        public string No { get; set; } = "";

        public string Type { get; set; } = "";

        public string Name { get; set; } = "";

        public string CutterTypeNo { get; set; } = "";

        public string TipTypeNo { get; set; } = "";

        public string HolderTypeNo { get; set; } = "";

        public string Manufacture { get; set; } = "";

        public double Diameter { get; set; }

        public double CutterNum { get; set; }

        /// <summary>
        /// Resolves the database lookup tables on every access, so the Tool constructor needs
        /// Program.DbManager to be set up.
        /// </summary>
        private ToolInfos Infos => Program.DbManager.ToolInfos;

        /// <summary>
        /// Converts the tool number to text and turns the category and maker identifiers into
        /// display names through the lookup tables.
        /// </summary>
        public ToolInfo(Tool tool) 
        {
            No = tool.No.ToString();
            Type = Infos.FindCategory(tool.ToolCategory).GetName();
            Name = tool.Name;
            TipTypeNo = tool.ModelNo1;
            CutterTypeNo = tool.CutterHeadNum;
            HolderTypeNo = tool.HolderNum;
            Manufacture = Infos.FindManufacture(tool.Tool_ChipMaker).GetName();
            CutterNum = tool.CutterCount;
            Diameter = tool.Dia;
        }
    }

    internal static class ToolInfoDicMixIn
    {
        /// <summary>
        /// Returns the entry for toolNo. For an unknown number it inserts and returns a ToolInfo
        /// with only No set, so the dictionary grows during lookup.
        /// </summary>
        public static ToolInfo GetToolInfo(this Dictionary<string, ToolInfo> dic, string toolNo)
        {
            if(dic.TryGetValue(toolNo, out var info))
            {
                return info;
            }
            else
            {
                var info2 =new ToolInfo(){No = toolNo};
                dic.Add(toolNo, info2);
                return info2;
            }
        }

    }
}
