/*
 * Builds an Excel workbook from the visible chart windows, with sheets for machining programs,
 * alarms and operating status, plus optional per-machine sheets for worker-linkage areas and
 * accumulation data. OutPut builds the row lists before opening the workbook, then for each sheet
 * creates the sheet and its header before writing rows, since the writers find their sheet by
 * name. Process rows must exist before alarm rows, because CreateAlarmSheetData fills each alarm's
 * program info from them through AlmInfoComplement. Machines are matched by McId across
 * Operations, InfoMcErrors, WorkerLinkageInfoList and FanucOperationInfoList.
 */
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib.FanucOpeHistoryFuncs;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.WorkerDataLinkages;
using GalleVio;
using OfficeOpenXml;
using OfficeOpenXml.Style;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;

namespace EvlaTix.KMLib.TimeChartFuncs
{
    /// <summary>
    /// Holds the chart windows and per-machine data dictionaries given at construction; only the
    /// accumulation dictionary can be replaced from outside after that.
    /// </summary>
    public class ExcelOutPutSeq
    {
        /// <summary>
        /// グラフウインドウ一覧
        /// </summary>
        private List<GraphIndexInfo> VisibleInfos { get; }

        /// <summary>
        /// 設備情報＋(快削＋統合)状態一覧
        /// </summary>
        private Dictionary<string, Operation.Operations> Operations { get; }

        /// <summary>
        /// 設備情報＋設備異常情報一覧
        /// </summary>
        private Dictionary<string, McAlarms> InfoMcErrors { get; }

        /// <summary>
        /// 設備一覧 + 1Day分流儀データ一覧
        /// </summary>
        private Dictionary<string, WorkerLinkageInfoPair> WorkerLinkageInfoList { get; set; } = new Dictionary<string, WorkerLinkageInfoPair>();

        /// <summary>
        /// 設備一覧 + 一日分蓄積回数一覧
        /// </summary>
        public Dictionary<string, EvlaTix.KMLib.FanucOpeHistoryFuncs.FanucInfosPair> FanucOperationInfoList { get; set; }


        /// <summary>
        /// The two optional dictionaries fall back to empty ones, so the Any() checks in OutPut can
        /// skip those sheets without a null check; the first three arguments are stored as given.
        /// </summary>
        public ExcelOutPutSeq(
            List<GraphIndexInfo> visibleInfos,
            Dictionary<string, Operation.Operations> operations,
            Dictionary<string, McAlarms> infoMcErrors,
            Dictionary<string, WorkerLinkageInfoPair> workerLinkDataList = null,
            Dictionary<string, FanucInfosPair> fanucOpeData = null
            )
        {
            this.VisibleInfos = visibleInfos;
            this.Operations = operations;
            this.InfoMcErrors = infoMcErrors;
            this.WorkerLinkageInfoList = workerLinkDataList ?? new Dictionary<string, WorkerLinkageInfoPair>();
            this.FanucOperationInfoList = fanucOpeData ?? new Dictionary<string, FanucInfosPair>();
        }

        /// <summary>
        /// Order matters: CreateProcessData runs first because CreateAlarmSheetData reads its
        /// result, and the result of ExcelEPPlus.Write is returned unchanged.
        /// </summary>
        public bool OutPut(string writePath)
        {
            //Excelに書き出すデータ作成
            var processData = CreateProcessData();
            //Excelに書き出すデータ作成
            var alarmData = CreateAlarmSheetData(processData);
            //Excelに書き出すデータ作成
            var opeData = CreateOperationSheetDatas();

            // Every sheet operation happens inside this callback on the workbook it passes in.
            return Ralvero.Common.Data.EPPlus.ExcelEPPlus.Write(writePath, wb =>
            {
                //シート1が残っていたら削除する。
                if (wb.Worksheets.Count >= 1)
                {
                    // Removes the sheet at index 1 when one exists, before any sheets from this
                    // method are added.
                    wb.Worksheets.Delete(1);
                }

                //Excelデータの書き込み
                //①加工プログラム情報
                CreateSheetAndHeader(wb, new ProcessSheetData());
                // WriteData picks its sheet by the first row's SheetName, so CreateSheetAndHeader
                // must run just before it for the same sheet type.
                WriteData(wb, processData);
                //②設備異常情報
                CreateSheetAndHeader(wb, new AlarmSheetData());
                WriteData(wb, alarmData);
                //③稼働状態情報
                CreateSheetAndHeader(wb, new OperatingStatusSheetData());
                WriteData(wb, opeData);
                //④流儀情報
                if (WorkerLinkageInfoList.Any())
                {
                    foreach (var mcId in WorkerLinkageInfoList.Keys.ToList())
                    {
                        // Machine info comes from the first visible window with this McId; when
                        // the result is null, the machine gets no sheet.
                        var mcInfo = VisibleInfos.FirstOrDefault(x => x.McInfo.McId.Equals(mcId)).McInfo;
                        //設備一覧に追加
                        if (mcInfo != null)
                        {
                            //該当設備に対応するデータを取得
                            var linkAreaInfo = WorkerLinkageInfoList[mcId].Last().Value.WorkerLinkAreaInfo;
                            //流儀エリアが表示されるチャートがある場合のみ、Excel書き込みを行う
                            if (linkAreaInfo.Any())
                            {
                                //①流儀情報
                                var wlData = new WorkerLinkageSheetData(linkAreaInfo, mcInfo);
                                // Only the last entry's area list decides which areas get column
                                // groups on this machine's sheet.
                                CreateSheetAndHeader(wb, wlData);
                                WriteWorkerLinkData(wb, wlData);
                            }
                        }
                    }
                }
                //④蓄積情報
                if (FanucOperationInfoList.Any())
                {
                    // Gives one accumulation sheet to each machine that is also shown in a visible
                    // window; CreateSheetAndHeader reuses any existing sheet with the same name.
                    foreach (var mcId in FanucOperationInfoList.Keys.ToList())
                    {
                        var mcInfo = VisibleInfos.FirstOrDefault(x => x.McInfo.McId.Equals(mcId)).McInfo;
                        //設備一覧に追加
                        if (mcInfo != null)
                        {
                            //①蓄積情報
                            var wlData = new WorkerLinkageSheetData(mcInfo);
                            CreateSheetAndHeader(wb, wlData);
                            WriteFanucData(wb, wlData);
                        }
                    }
                }
            });
        }


        /// <summary>
        /// 蓄積情報(Excel出力用)をセルに書き込みを行う
        /// </summary>
        /// <param name="wb">Excelブック</param>
        /// <param name="sheetData">書き込み用データ</param>
        private void WriteFanucData(ExcelWorkbook wb, WorkerLinkageSheetData sheetData)
        {
            // First throws when no sheet has this name, so CreateSheetAndHeader must have made it.
            var ws = wb.Worksheets.First(x => x.Name.Equals(sheetData.SheetName));
            var mcInfo = sheetData.McInfo;
            var fanucInfoList = FanucOperationInfoList[mcInfo.McId];

            // Data start three columns left of the column returned by SearchFanucOpeDataClm; for
            // example, a result of 10 puts start, end and minutes in columns 7 to 9.
            var clm = WorkerLinkageSheetData.SearchFanucOpeDataClm(ws) - 3;
            // Flattens every entry of this machine's data, keeps only Operate-state records and
            // sorts them by start time.
            var items = fanucInfoList.SelectMany(x => x.Value.Where(d => d.UserOperationState == WorkerStateType.Operate))
                                        .OrderBy(x => x.StartDate)
                                        .ToList();
            int maxRow = 0;
            for (int i = 0; i < items.Count; i++)
            {
                var item = items[i];
                // The first record goes in row 4, one row per record.
                int row = i + 4;
                var datas = new object[,] { { item.StartDate, item.EndDate, null } };
                // Duration in minutes; for example, 10:00 to 10:45 gives 45, shown as 45.00 by the
                // format below.
                datas[0, 2] = (item.EndDate - item.StartDate).TotalMinutes;
                ws.WriteRange(row, clm, datas);
                ws.Cells[row, clm + 2].Style.Numberformat.Format = "0.00";
                if (maxRow < row) maxRow = row;
            }

            //罫線を作成する
            if (items.Count >= 1 && maxRow >= 1)
            {
                // Borders run from row 2 through the last written row and from column 1 through
                // the minutes column, so they also cover any columns left of the data.
                var borderRng = ws.Cells[2, 1, maxRow, clm + 2];
                borderRng.Style.Border.Top.Style = ExcelBorderStyle.Thin;
                borderRng.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
                borderRng.Style.Border.Left.Style = ExcelBorderStyle.Thin;
                borderRng.Style.Border.Right.Style = ExcelBorderStyle.Thin;
                ws.Cells[1, 1, maxRow, clm + 2].AutoFitColumns();
            }
        }
        /// <summary>
        /// 流儀一覧(Excel出力用)をセルに書き込みを行う
        /// </summary>
        /// <param name="wb">Excelブック</param>
        /// <param name="sheetData">書き込み用データ</param>
        private void WriteWorkerLinkData(ExcelWorkbook wb, WorkerLinkageSheetData sheetData)
        {
            // Lays out each linkage area as three columns (start, end, minutes), with records
            // listed downward from row 4.
            var ws = wb.Worksheets.First(x => x.Name.Equals(sheetData.SheetName));
            var areaInfoList = sheetData.LinkAreaInfo;
            var mcInfo = sheetData.McInfo;
            var info = WorkerLinkageInfoList[mcInfo.McId];
            // The date range is taken across all visible windows, not only this machine's.
            var dateList = VisibleInfos.Select(x => x.Date.Date).Distinct().ToList();
            var dateMin = dateList.Min();
            var dateMax = dateList.Max();

            int maxRow = 0;
            for (int i = 0; i < areaInfoList.Count; i++)
            {
                var areaInfo = areaInfoList[i];
                // For the area, collects Operate-state records from every entry whose start or end
                // day falls within the window range, sorted by start.
                var items = info.SelectMany(x => x.Value.WorkerLinkageInfoList[areaInfo.AreaId])
                                .Where(x => x.StateType.Equals(WorkerStateType.Operate) && (x.StartDate.Date.IsBetween(dateMin, dateMax) || x.EndDate.Date.IsBetween(dateMin, dateMax)))
                                .OrderBy(x => x.StartDate)
                                .ToList();
                // Area index 0 uses columns 1 to 3, index 1 uses columns 4 to 6, and so on.
                int clm = 1 + (i * 3);
                for (int j = 0; j < items.Count; j++)
                {
                    var item = items[j];
                    // ValidateData is called on each record before its dates are read.
                    item.ValidateData();
                    int row = j + 4;
                    var datas = new object[,] { { item.StartDate, item.EndDate, null } };
                    datas[0, 2] = (item.EndDate - item.StartDate).TotalMinutes;
                    ws.WriteRange(row, clm, datas);
                    ws.Cells[row, clm + 2].Style.Numberformat.Format = "0.00";
                    // maxRow tracks the longest area column, so the border below covers all areas
                    // down to that row.
                    if (maxRow < row) maxRow = row;
                }
            }

            //罫線を作成する
            if (areaInfoList.Count >= 1 && maxRow >= 1)
            {
                // The range spans three columns per area; for example, two areas give columns 1 to
                // 6.
                var borderRng = ws.Cells[2, 1, maxRow, areaInfoList.Count * 3];
                borderRng.Style.Border.Top.Style = ExcelBorderStyle.Thin;
                borderRng.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
                borderRng.Style.Border.Left.Style = ExcelBorderStyle.Thin;
                borderRng.Style.Border.Right.Style = ExcelBorderStyle.Thin;
                ws.Cells[1, 1, maxRow, areaInfoList.Count * 3].AutoFitColumns();
            }
        }
        /// <summary>
        /// Excelシート作成 + ヘッダー情報をセルに書き込みを行う。
        /// </summary>
        /// <param name="wb">Excelブック</param>
        /// <param name="data">シート情報</param>
        private void CreateSheetAndHeader(ExcelWorkbook wb, TimeChartExcelDataBase data)
        {
            ExcelWorksheet ws = null;
            // An existing sheet with the same name is reused and its header is written again
            // instead of adding a duplicate name.
            if (wb.Worksheets.Any(x => x.Name == data.SheetName))
            {
                ws = wb.Worksheets.First(x => x.Name == data.SheetName);
            }
            else
            {
                ws = wb.Worksheets.Add(data.SheetName);
            }
            // The custom header path skips the centred header row and the frozen first row below.
            if (data.CustomHeaderFuncEnabled)
            {
                data.CreateCustomHeader(ws);
            }
            else
            {
                //1行目ヘッダー部分作成
                var headerRow = data.HeaderStrs;
                // Wraps the header strings as a one-row jagged array so ToExcelData can turn it
                // into a 1×n block.
                object[][] hdBaseData = new object[][] { headerRow.Cast<object>().ToArray() };
                ws.WriteRange(1, 1, ToExcelData(hdBaseData));
                // Centres row 1; FreezePanes(2, 1) then keeps that header in view while scrolling.
                ws.Row(1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center;
                //1行目固定
                ws.View.FreezePanes(2, 1);
            }
        }

        /// <summary>
        /// 1データをcellに書き込みを行う
        /// </summary>
        /// <param name="wb">Excelブック</param>
        /// <param name="dataList">データ一覧</param>
        private void WriteData(ExcelWorkbook wb, IEnumerable<ITimeChartExcelData> dataList)
        {
            var dataLi = dataList.ToList();
            // With no rows, the sheet keeps only its header and gets no AutoFit.
            if (!dataLi.Any()) return;

            // Each item supplies its own row of values; rows may differ in length and are padded
            // in ToExcelData.
            var baseData = dataLi.Select(x => x.GetDataWriteData().Cast<object>().ToArray()).ToArray();

            // All rows go to the sheet named by the first item, so the caller passes rows of a
            // single sheet type.
            var ws = wb.Worksheets.FirstOrDefault(x => x.Name == dataLi.FirstOrDefault()?.SheetName);
            var eData = ToExcelData(baseData);
            // Data start at row 2, under the header row.
            ws.WriteRange(2, 1, eData);

            //CellのAutoFit
            ws.Cells[1, 1, eData.GetLength(0), eData.GetLength(1)].AutoFitColumns();
        }

        /// <summary>
        /// Turns a jagged array into a rectangular one as wide as the longest row; shorter rows
        /// keep null in their extra cells, so rows of lengths 3 and 5 give a 2×5 array.
        /// </summary>
        private object[,] ToExcelData(object[][] baseData)
        {
            //①配列の二次元化
            object[,] result = new object[baseData.Length, baseData.Max(x => x.Length)];
            for (int i = 0; i < baseData.Length; i++)
            {
                for (int j = 0; j < baseData[i].Length; j++)
                {
                    result[i, j] = baseData[i][j];
                }
            }
            return result;
        }

        /// <summary>
        /// 引数に与えた作業情報を加工プログラム情報クラスに変換
        /// </summary>
        /// <param name="mcInfo">設備情報</param>
        /// <param name="pathNo">パス情報</param>
        /// <param name="cutBeginDate">切削開始日時</param>
        /// <param name="opes">作業情報</param>
        /// <returns>加工プログラム情報クラス</returns>
        private ProcessSheetData OperationToProcessData(MachineInfo mcInfo, int pathNo, DateTime cutBeginDate, List<Operation.Operation> opes)
        {
            // One process row is built from the operations returned for one cut start; BeginDate
            // is the earliest begin of all of them, including operations that do not execute a
            // program.
            var result = new ProcessSheetData();
            result.MachineInfo = mcInfo;
            result.PathNo = pathNo;

            //開始日判定
            result.BeginDate = opes.Min(x => x.BeginDate);


            //ワークID一覧作成用
            List<string> wIds = new List<string>();
            foreach (var ope in opes)
            {
                // Only program-executing operations add work IDs, program info, times and the end
                // date.
                if (ope.Type.IsPrgExec(true))
                {
                    // Work IDs from all executing operations are merged without duplicates.
                    wIds = ope.WorkIds.Union(wIds).ToList();
                    // Program info is written while no name is set yet or the name matches this
                    // operation; for ops named A, B, A, the name stays A and the other fields come
                    // from the last A.
                    if (!(result.MainPgInfo.Name.IsNullOrEmpty().Not() && result.MainPgInfo.Name != ope.MainPrgName))
                    {
                        result.MainPgInfo.Name = ope.MainPrgName;
                        result.MainPgInfo.ProcessName = ope.ProcessName;
                        result.MainPgInfo.PartCode = ope.PartsCode;
                        result.MainPgInfo.PartName = ope.PartsName;
                        result.MainPgInfo.Material = ope.Material;
                        result.MainPgInfo.HeatTreatmentSymbol = ope.HeatTreatmentSymbol;
                    }
                    // Adds each operation's length in minutes to the total for its operation type.
                    result.OperationTimes[ope.Type] += ope.Span().TotalMinutes;
                    // EndDate ends up as the end of the last executing operation in list order.
                    result.EndDate = ope.EndDate;
                }
            }
            // Work IDs are stored as one string separated by "|".
            result.WorkId = wIds.JoinStr("|");
            return result;
        }

        /// <summary>
        /// 終了した異常コード一覧を取得
        /// </summary>
        /// <param name="currentData">作成済みデータ一覧</param>
        /// <param name="alarmData">該当異常データ</param>
        /// <returns>文字列形式の異常情報</returns>
        private List<string> GetEndAlarm(List<AlarmSheetData> currentData, McAlarm alarmData)
        {
            //終了した異常一覧
            List<string> result = new List<string>();
            // An open alarm row counts as ended when the current record no longer has its message,
            // or when the row's end and the record's begin are one second or more apart.
            foreach (var item in currentData)
            {
                if (!alarmData.AlmMsgs.Contains(item.AlarmStr))
                {
                    result.Add(item.AlarmStr);
                }
                else if (Math.Abs((item.EndDate - alarmData.BeginDate).TotalSeconds) >= 1)
                {
                    result.Add(item.AlarmStr);
                }
            }
            return result.Distinct().ToList();
        }

        /// <summary>
        /// 発生した異常コード一覧を取得
        /// </summary>
        /// <param name="currentData">作成済みデータ一覧</param>
        /// <param name="alarmData">該当異常データ</param>
        /// <returns>文字列形式の異常情報</returns>
        private List<string> GetNewAlarms(List<AlarmSheetData> currentData, McAlarm alarmData)
        {
            List<string> result = new List<string>();
            // A message starts a new row when no open row has it, or when the matching row's end
            // does not meet this record's begin within one second; this uses the same one-second
            // rule as GetEndAlarm.
            foreach (var msg in alarmData.AlmMsgs)
            {
                //見つから無かったら
                if (currentData.All(x => x.AlarmStr.Equals(msg).Not()))
                {
                    result.Add(msg);
                }
                else
                {
                    // Only the first open row with this message is checked.
                    var beforeData = currentData.FirstOrDefault(x => x.AlarmStr.Equals(msg));
                    //存在するが、終了時間が同じではない時
                    if (beforeData != null)
                        if (Math.Abs((beforeData.EndDate - alarmData.BeginDate).TotalSeconds) >= 1)
                        {
                            result.Add(msg);
                        }
                }
            }
            return result.Distinct().ToList();
        }

        /// <summary>
        /// 異常情報から異常一覧情報作成
        /// </summary>
        /// <returns></returns>
        private List<AlarmSheetData> CreateAlarmSheetData(List<ProcessSheetData> processData)
        {
            // Turns consecutive alarm records into rows with one begin and end per message; result
            // collects finished rows across all windows.
            List<AlarmSheetData> result = new List<AlarmSheetData>();

            foreach (var info in VisibleInfos)
            {
                var mcInfo = info.McInfo;

                //コード異常情報
                var mcInfos = InfoMcErrors[info.McInfo.McId].GetPart(info.Date, info.PathIndex).Where(x => x.BeginDate.Date == info.Date.Date).ToList();
                //加工時間 - 異常時間一覧
                List<AlarmSheetData> retAlarmData = new List<AlarmSheetData>();
                //終了した異常一覧
                List<AlarmSheetData> endAlarmDict = new List<AlarmSheetData>();
                // New and ended messages are both worked out from the open rows as they were
                // before this record changes them.
                foreach (var alarmData in mcInfos)
                {
                    //---------------------------------------------
                    //②　RetAlarmData取得前に終了してしまった異常コードはAlarmDataに追加しない。
                    //---------------------------------------------
                    List<string> newMsgs = GetNewAlarms(retAlarmData, alarmData);
                    List<string> endMsgs = GetEndAlarm(retAlarmData, alarmData);

                    //新規異常はRetAlarmDataに追加
                    foreach (var msg in newMsgs)
                    {
                        // A new row begins at this record's begin time; its end is set in the loop
                        // further down.
                        var val = new AlarmSheetData()
                        {
                            BeginDate = alarmData.BeginDate,
                            MachineInfo = mcInfo,
                            PathNo = info.PathIndex
                        };
                        (val.AlarmNo, val.AlarmStr) = McAlarm.GetNoAndMsg(msg);
                        retAlarmData.Add(val);
                    }

                    //---------------------------------------------
                    //①　終了済みの異常を、RetAlarmDataに含まれているか
                    //---------------------------------------------
                    for (int i = 0; i < endMsgs.Count; i++)
                    {
                        var endMsg = endMsgs[i];
                        // When a message restarts after a gap, the older row was added earlier, so
                        // FirstOrDefault finds it and removes it while the new row stays open.
                        var item = retAlarmData.FirstOrDefault(x => x.AlarmStr.Equals(endMsg));
                        if (item != null)
                        {
                            retAlarmData.Remove(item);
                            result.Add(item);
                            endAlarmDict.Add(item);
                        }
                    }

                    //①　終了した時間を確定させる
                    foreach (var item in retAlarmData)
                    {
                        // Every row still open is stretched to this record's end, which the next
                        // record's begin is then compared against.
                        item.EndDate = alarmData.EndDate;
                    }
                }

                // Rows still open after the last record are closed with their last end time; the
                // Contains check stops a row from being added twice.
                foreach (var item in retAlarmData)
                {
                    if (!result.Contains(item))
                    {
                        result.Add(item);
                        endAlarmDict.Add(item);
                    }
                }
                //該当加工プログラム情報、工順一覧情報を作成
                AlmInfoComplement(processData, mcInfo, info, endAlarmDict);
            }
            return result;
        }

        /// <summary>
        /// 異常リスト情報から加工プログラム情報、工順一覧を作成
        /// </summary>
        /// <param name="processData">加工プーログラム情報(完成品)</param>
        /// <param name="mcInfo">設備情報</param>
        /// <param name="info">グラフウインドウ情報</param>
        /// <param name="currentInfoAlms">異常リスト情報(途中経過)</param>
        private void AlmInfoComplement(List<ProcessSheetData> processData,
                                        MachineInfo mcInfo,
                                        GraphIndexInfo info,
                                        List<AlarmSheetData> currentInfoAlms)
        {

            // The operations for this window's machine, path and date, used to find the running
            // subprogram.
            var ope = Operations[mcInfo.McId].PathItems[info.PathIndex][info.Date];
            //該当設備、該当パスの加工プログラム情報を取得
            var filteredPros = processData.Where(x => x.MachineInfo.McId == mcInfo.McId &&
                                x.PathNo == info.PathIndex)
                                .OrderBy(x => x.BeginDate)
                                .ToList();
            foreach (var alm in currentInfoAlms)
            {
                foreach (var pro in filteredPros)
                {
                    // Process rows are sorted by begin, so once one starts after the alarm's end,
                    // none of the rest can contain the alarm's begin.
                    if (pro.BeginDate > alm.EndDate) break;
                    //加工プログラム開始　＜　異常開始　＜　加工プログラム終了
                    if (alm.BeginDate.IsBetween(pro.BeginDate, pro.EndDate))
                    {
                        // 該当加工プログラム、該当プログラム名
                        alm.MainPgInfo = pro.MainPgInfo;
                        alm.WorkIds = pro.WorkId;
                        //オペレーションに含まれる有効な開始、終了時間にいるプログラム名
                        var subOpe = ope.FirstOrDefault(x => alm.BeginDate.IsBetween(x.BeginDate, x.EndDate));
                        if (subOpe != null)
                            alm.PrgName = subOpe.PrgName;
                    }
                }
            }

        }

        /// <summary>
        /// 加工プログラムデータ作成
        /// </summary>
        /// <returns></returns>
        private List<ProcessSheetData> CreateProcessData()
        {
            // _dic maps (McId, path) to day to the cut start times already turned into rows, so a
            // cut start reached from more than one window gives only one row.
            List<ProcessSheetData> result = new List<ProcessSheetData>();
            //データ一覧があるか確認用辞書
            Dictionary<(string, int), Dictionary<DateTime, List<DateTime>>> _dic = new Dictionary<(string, int), Dictionary<DateTime, List<DateTime>>>();
            foreach (var info in VisibleInfos)
            {
                var mcInfo = info.McInfo;
                var pathNo = info.PathIndex;
                // Collects the distinct cut start times of program-executing operations that have
                // a non-default cut start.
                var dates = Operations[mcInfo.McId].PathItems[pathNo][info.Date].Where(x => x.Type.IsPrgExec(true) && x.CutBeginDateIsDefault.Not())
                    .Select(x => (mcInfo.McId, pathNo, x.CutBeginDate))
                    .Distinct()
                    .ToList();
                var infoPair = (mcInfo.McId, pathNo);
                // Each machine and path pair gets its date table once, on first sight.
                if (_dic.ContainsKey(infoPair).Not())
                {
                    _dic.Add((mcInfo.McId, pathNo), new Dictionary<DateTime, List<DateTime>>());
                }

                foreach (var item in dates)
                {
                    var dateDict = _dic[infoPair];
                    var dateDictValue = dateDict.ValueOrDefault(item.CutBeginDate.Date);
                    if (dateDictValue == null)
                    {
                        dateDictValue = new List<DateTime>();
                        _dic[infoPair].Add(item.CutBeginDate.Date, dateDictValue);
                    }


                    //日付の確認を行う
                    if (dateDictValue.Any(x => x.ToYYYYMMDD_HHMMSS().Equals(item.CutBeginDate.ToYYYYMMDD_HHMMSS())).Not())
                    {
                        dateDictValue.Add(item.CutBeginDate);
                        // Operations are fetched by cut start and path, not by the window date, so
                        // one row can cover operations outside this window's day.
                        var opes = Operations[item.McId].GetPart(item.CutBeginDate, item.pathNo);
                        result.Add(OperationToProcessData(mcInfo, pathNo, item.CutBeginDate, opes));
                    }
                }
            }
            return result;
        }

        private List<OperatingStatusSheetData> CreateOperationSheetDatas()
        {
            List<OperatingStatusSheetData> result = new List<OperatingStatusSheetData>();
            foreach (var info in VisibleInfos)
            {
                var mcInfo = info.McInfo;
                // Edits are made on Clone() results, not on the stored operations: cut start,
                // subprogram name and tool number are cleared, and main program name too for types
                // that do not execute a program, before Operations.Join builds the rows.
                var sumRows = Operation.Operations.Join(Operations[mcInfo.McId].PathItems[info.PathIndex][info.Date].ToList(x =>
                {
                    var clone = x.Clone();
                    clone.CutBeginDate = default(DateTime);
                    if (!clone.Type.IsPrgExec(false))
                    {
                        clone.MainPrgName = "";
                    }
                    clone.PrgName = "";
                    clone.ToolNo = 0;
                    return clone;
                }));
                foreach (var item in sumRows)
                {
                    var data = new OperatingStatusSheetData();
                    result.Add(data);
                    data.BeginDate = item.BeginDate;
                    data.EndDate = item.EndDate;
                    data.MachineInfo = mcInfo;
                    data.OperationType = item.Type;
                    data.PathNo = info.PathIndex;
                    // Only program-executing rows get program info; the others leave MainPgInfo as
                    // the new object sets it.
                    if (item.Type.IsPrgExec(true))
                    {
                        data.MainPgInfo = OperationToPgInfo(item);
                    }
                }
            }
            return result;
        }
        /// <summary>
        /// Copies the six program fields of one operation into a new McPrgInfo.
        /// </summary>
        private McPrgInfo OperationToPgInfo(Operation.Operation ope)
        {
            return new McPrgInfo()
            {
                Name = ope.MainPrgName,
                ProcessName = ope.ProcessName,
                PartCode = ope.PartsCode,
                PartName = ope.PartsName,
                Material = ope.Material,
                HeatTreatmentSymbol = ope.HeatTreatmentSymbol,
            };
        }
    }
}
