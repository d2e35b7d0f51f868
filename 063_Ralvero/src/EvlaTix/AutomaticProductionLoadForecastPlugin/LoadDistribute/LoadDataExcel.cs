/*
 * Reads a production schedule from the first worksheet of an Excel workbook through EPPlus and
 * turns it into a ScheduleDataList keyed by machine ID and then by part, main program and process.
 * Row 1 is the header: GetHeaderInfo finds the machine, part, program and process columns by tag
 * text, and CreateDateTimeList collects month columns written as a four-digit year, a slash and a
 * two-digit month. Read then walks down column 1 until it reaches an empty cell and keeps only
 * rows whose machine ID is in the supplied list. For each kept row, CreateScheduleData reads one
 * value per month from the date columns.
 */
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AutomaticProductionLoads;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    class LoadDataExcel
    {
        /// <summary>
        /// Column positions found in the header row, where -1 means the tag was not seen.
        /// </summary>
        private class HeaderClmIndexInfo
        {
            /// <summary>
            /// DateStartClm is not checked here because Read fills it from the date scan after this
            /// check.
            /// </summary>
            public bool AllValid()
            {
                if (McIdIndex < 0) { return false; }
                if (PartsNumIndex < 0) { return false; }
                if (MainPrgIndex < 0) { return false; }
                if (ProcessNameIndex < 0) { return false; }
                return true;
            }

            public int McIdIndex { get; set; } = -1;
            public int PartsNumIndex { get; set; } = -1;
            public int MainPrgIndex { get; set; } = -1;
            public int ProcessNameIndex { get; set; } = -1;
            public int DateStartClm { get; set; } = -1;
        }

        const string McIdTag = "MCID";
        const string PartsNumTag = "PNUM";
        const string MainPrgTag = "MPG";
        const string ProcessNameTag = "PNAME";
        /// <summary>
        /// The pattern is not anchored, so a header with extra text around the year/month part also
        /// matches and only the matched part is parsed.
        /// </summary>
        const string DateHeaderFormat = @"\d\d\d\d/\d\d";

        public ScheduleDataList Read(string filePath, List<string> mcIdList)
        {
            var ret = new ScheduleDataList();
            ExcelEPPlus.Read(filePath, (wb) =>
            {
                // シートは必ず[1]から
                ExcelWorksheet sheet = wb.Sheets()[1];

                // ヘッダーの行を調べる
                HeaderClmIndexInfo clmInfo = GetHeaderInfo(sheet);
                if (clmInfo.AllValid().Not())
                {
                    Program.ThrowException(ResStr(1));
                }

                // 日付のヘッダ情報を取得する
                var dateInfo = CreateDateTimeList(sheet);
                List<DateTime> dateList = dateInfo.Item1;
                int dateHeaderIndex = dateInfo.Item2;
                // Stored on the column info so CreateScheduleData can find the first month column
                // for every row.
                clmInfo.DateStartClm = dateHeaderIndex;
                if (dateList.Any().Not())
                {
                    Program.ThrowException(ResStr(2));
                }
                // 日付に被りがあるかチェック
                if (dateList.IsUnique().Not())
                {
                    Program.ThrowException(ResStr(3));
                }

                // The loop stops at the first row whose column-1 cell is empty or null, so a blank
                // row ends the read even if more data follows it.
                for (int rowIndex = 1; true; rowIndex++)
                {
                    // 機番で調べる
                    string mcId = sheet.Cells[rowIndex, 1].Value?.ToString() ?? "";
                    if (mcId.IsNullOrEmpty())
                    {
                        break;
                    }
                    // 機番リストに含まれていないものは除外する
                    if (mcIdList.Contains(mcId).Not()) { continue; }

                    var scheduleData = CreateScheduleData(sheet, dateList, clmInfo, rowIndex);
                    ScheduleDataKey key = scheduleData.Item1;
                    Dictionary<DateTime, double> dataDict = scheduleData.Item2;
                    if (ret.Values.ContainsKey(mcId).Not())
                    {
                        ret.Values.Add(mcId, new Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>());
                    }
                    // Assignment is used rather than Add, so a repeated key for the same machine
                    // overwrites the earlier row's values instead of throwing.
                    ret[mcId][key] = dataDict;
                }
            });
            return ret;
        }

        /// <summary>
        /// Returns the months in column order together with the 1-based column of the first
        /// matching header, or 0 when nothing matched. Headers that don't match are skipped, and
        /// the scan stops at the first empty header cell.
        /// </summary>
        private (List<DateTime> ,int) CreateDateTimeList(ExcelWorksheet sheet)
        {
            int startClmIndex = 0;
            var retDatetime = new List<DateTime>();
            for (int i = 1; true; i++)
            {
                string dateString = sheet.Cells[1, i].Value?.ToString() ?? "";
                dateString = dateString.Trim();
                if (dateString.IsNullOrEmpty()) { break; }
                Match dateMatch = Regex.Match(dateString, DateHeaderFormat);
                if (dateMatch.Success.Not())
                {
                    continue;
                }
                string[] dateSplit = dateMatch.Value.Split('/');
                int year = dateSplit[0].ToInt();
                int month = dateSplit[1].ToInt();
                // Each month is stored as its first day. A month part outside 1 to 12 makes the
                // DateTime constructor throw ArgumentOutOfRangeException.
                retDatetime.Add(new DateTime(year, month, 1));
                // Only the first match is recorded, so reading by offset assumes the month columns
                // sit side by side. Any other header between them shifts the values read for the
                // later months by one column per gap.
                if (startClmIndex <= 0)
                {
                    startClmIndex = i;
                }
            }
            return (retDatetime, startClmIndex);
        }

        /// <summary>
        /// Builds the row's key from the part, program and process cells, with null cells becoming
        /// empty strings, and pairs it with one value per month in dateList.
        /// </summary>
        private (ScheduleDataKey, Dictionary<DateTime, double>) CreateScheduleData(ExcelWorksheet sheet, List<DateTime> dateList, HeaderClmIndexInfo clmInfo, int rowIndex)

        {
            ScheduleDataKey keyData = new ScheduleDataKey();

            // 生産情報を作る
            keyData.PartsNum = sheet.Cells[rowIndex, clmInfo.PartsNumIndex].Value?.ToString() ?? "";
            keyData.MainProgramName = sheet.Cells[rowIndex, clmInfo.MainPrgIndex].Value?.ToString() ?? "";
            keyData.ProcessName = sheet.Cells[rowIndex, clmInfo.ProcessNameIndex].Value?.ToString() ?? "";

            // 月毎に作る
            int dateStartClmIndex = clmInfo.DateStartClm;
            Dictionary<DateTime, double> dataDict = new Dictionary<DateTime, double>();
            for (int i = 0; i < dateList.Count; i++)
            {
                // Month i is read from the date start column plus i. An empty cell gives 0.0, and
                // other text goes through ToDbl with 0.0 as the fallback.
                double data = sheet.Cells[rowIndex, dateStartClmIndex + i].Value?.ToString().ToDbl(0.0) ?? 0.0;
                dataDict[dateList[i]] = data;
            }
            return (keyData, dataDict);
        }

        /// <summary>
        /// Tags are matched as substrings and checked independently, so one header can set several
        /// indices, and a later header containing the same tag replaces an earlier one.
        /// </summary>
        private HeaderClmIndexInfo GetHeaderInfo(ExcelWorksheet sheet)
        {
            HeaderClmIndexInfo clmInfo = new HeaderClmIndexInfo();
            for (int i = 1; true; i++)
            {
                string s = sheet.Cells[1, i].Value?.ToString() ?? "";
                if (s.IsNullOrEmpty()) { break; }
                if (s.Contains(McIdTag))
                {
                    clmInfo.McIdIndex = i;
                }
                if (s.Contains(PartsNumTag))
                {
                    clmInfo.PartsNumIndex = i;
                }
                if (s.Contains(MainPrgTag))
                {
                    clmInfo.MainPrgIndex = i;
                }
                if (s.Contains(ProcessNameTag))
                {
                    clmInfo.ProcessNameIndex = i;
                }

            }
            return clmInfo;
        }

        /// <summary>
        /// Looks up message number no in the plugin's resource strings under this class's name.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(LoadDataExcel), no);
        }
    }
}
