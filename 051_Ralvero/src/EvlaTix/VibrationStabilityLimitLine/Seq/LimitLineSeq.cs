/*
 * Computes a vibration stability limit line for one stored measurement and exports it to Excel.
 * The expected order is Init (needs MainSeq), SetMeasResult, GetDbData, then CalcGraphData.
 * SetMeasResult loads the measurement, its raw data and the machine. GetDbData finds the tool,
 * whose cutter count feeds the rpm formula, and its cutting conditions. CalcGraphData derives
 * mass, stiffness and damping from the measured amplitude and frequency and fills GraphData.
 * ExportToExcel then writes chart images plus MeasData, GraphData and CalcMkcParam. CalcParam
 * starts as a copy of MainSeq.Config.CalcParam and is copied back after each calculation, so edits
 * persist between runs.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Numerics;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows;

using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using EvlaTix.VibrationStabilityLimitLine.LimitLines;
using static Ralvero.Common.Data.IDictionaryMixIn;
using static Ralvero.Common.Data.BoolMixIn;

using OfficeOpenXml;

using GalleVio.SqlServerModel;

using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

using OfficeOpenXml.Drawing;

namespace EvlaTix.VibrationStabilityLimitLine.Seq {
    class LimitLineSeq {
        #region プロパティ

        public MainSeq MainSeq {
            get;
            set;
        }

        internal VibrationAnalysisData VibrationAnalysisData { // <= 測定結果データ
            get;
            set;
        } = new VibrationAnalysisData();

        internal VibrationAnalysisMeasData MeasData { // <= 生データ
            get;
            set;
        } = new VibrationAnalysisMeasData();


        public MachineInfo TargetMc {
            get;
            set;
        } // <= 対象機械

        internal CalcParam CalcParam { // <= 計算条件
            get;
            set;
        } = new CalcParam();

        internal bool LimitLineCalculated {
            get;
            set;
        } // <= 限界線を計算済みであるかどうか

        public Tool TargetTool {
            get;
            set;
        } // <= 対象工具

        #endregion

        #region 外部データの取得

        #region 計測結果

        public void SetMeasResult(string measDataId, string mcId) {
            // 測定結果情報の取得

            var condition = new GalleVio.AzureDb.SearchConditions.VibrationAnalysisDataSearchCondition() {
                SelectedMcIdList = new List<string>() {
                    mcId
                }
            };
            // The search filters only by machine; the wanted record is then picked by Id, and
            // FirstOrDefault gives null when nothing matches.
            var measResultList = Program.Viewer.Service.SearchVibrationAnalysisData(condition);
            VibrationAnalysisData = measResultList.FirstOrDefault(x => x.Id == measDataId);
      
            // 測定生データの作成

            MeasData = VibrationAnalysisData.GetMeasData();

            // 機械情報の取得

            TargetMc = (from x in MainSeq.Mcs
                        where x.McId == VibrationAnalysisData.McId
                        select x).FirstOrDefault();
        }

        #endregion

        #endregion

        #region 型付きデータの作成

        #region 基本情報マークダウンの取得

        public string GetInfoMdText() {
            // 機械情報と計測情報のソース

            if (TargetMc == null) {
                // With no machine loaded the markdown is empty, so VibrationAnalysisData is never
                // read here.
                return "";
            }

            StringBuilder sb = new StringBuilder();
            sb.AppendLine(ResStr(1));
            sb.AppendLine("<ul>");
            sb.Append(TargetMc.McStr("<br/>")); // モデル,機械名,機械No
            sb.AppendLine("</ul>");
            sb.AppendLine("<hr/>");
            sb.AppendLine(ResStr(2));
            sb.AppendLine("<ul>");
            sb.AppendLine(ResStr(3).FormatStr(VibrationAnalysisData.ToolNo));
            sb.AppendLine(ResStr(4).FormatStr(VibrationAnalysisData.ToolName));
            sb.AppendLine("</ul>");

            return sb.ToString();
        }
        #endregion

        #endregion




        #region 限界線データをセットする

        public void Init() {
            VibrationAnalysisData = null;
            MeasData = null;
            TargetMc = null;
            LimitLineCalculated = false;
            TargetTool = null;
            CuttingConditions = new List<LatestCuttingCondition2>();

            // CopyFrom copies values into the existing CalcParam instead of sharing the config
            // object, so edits stay local until CalcGraphData copies them back.
            CalcParam.CopyFrom(MainSeq.Config.CalcParam);
        }

        public void CalcGraphData() {
            LimitLineParam limitLineParam = new LimitLineParam();
            // The mass, stiffness and damping matrices come from the measured amplitude and
            // frequency spectra; the full result is kept in CalcMkcParam for the Excel export.
            var mkc = LimitLineCalcFunc.CalcMKC(MeasData.Amp, MeasData.Freq, CalcParam);
            limitLineParam.M = mkc.M;
            limitLineParam.K = mkc.K;
            limitLineParam.C = mkc.C;

            CalcMkcParam = mkc;

            // CalcWc must run before the loop below, because it fills WC, the frequencies swept
            // there.
            CalcWc(limitLineParam);

            limitLineParam.Choice = LimitLineCalcFunc.GetChoice(CalcParam);

            limitLineParam.A0 = LimitLineCalcFunc.CalcA0(limitLineParam, CalcParam);

            List<double> rpmList = new List<double>();
            List<double> alimList = new List<double>();

            // The specific cutting force is multiplied by 1,000,000 before it is used as the
            // divisor in the alim formula.
            var 色々 = CalcParam.SpecificCutForce * 1000_000;

            var vt = new Dictionary<int, List<double>>().
                Initialize(
                    Enumerable.Range(0, limitLineParam.WC.Length),
                    x => new List<Double>()
                );

            // Every swept frequency gives 2 × MaxTimes points, so both lists end with WC.Length ×
            // 2 × MaxTimes entries at matching indexes.
            for (int jj = 0; jj < limitLineParam.WC.Length; jj++) {
                // 一時変数のセット
                var wc = limitLineParam.WC[jj];
                // 複素剛性マトリクスの計算
                var g = CalcG(limitLineParam, wc);
                // 固有値・固有ベクトルの計算
                var eigen = (from x in (limitLineParam.A0.Dot2X2(g)).CalcEvd().Item2
                             select x).ToArray();
                // Only the first two values from the second item of CalcEvd are used, matching the
                // 2×2 matrix from A0.Dot2X2(g).
                for (int ii = 0; ii < 2; ii++) {
                    // 一時変数のセット
                    Complex lambda = -1 / eigen[ii];
                    // 安定性パラメータの計算
                    Double alim = -lambda.Real / 色々 * (1 + Math.Pow(lambda.Imaginary / lambda.Real, 2)) * 1000;
                    // 回転角の計算
                    Double omega = Math.PI - 2 * Math.Atan(lambda.Imaginary / lambda.Real);
                    // Each kk is one more whole revolution (2π) between teeth, so one alim value
                    // repeats at ever lower speeds. Example: wc = 2000, CutterCount = 2 and omega
                    // = π give rpm = 120000 / 2π ≈ 19099 for kk = 0 and 120000 / 6π ≈ 6366 for kk
                    // = 1.
                    for (int kk = 0; kk < CalcParam.MaxTimes; kk++) {
                        // 周波数成分に対応した回転数
                        Double rpm = 60.0 * wc / (CalcParam.CutterCount *
                                                  (2 * kk * Math.PI + omega));
                        {
                            rpmList.Add(rpm);
                            alimList.Add(alim);
                        }
                    }
                }
            }

            // AlimList and RpmList are parallel lists: the export writes entry i of both on the
            // same row.
            GraphData = new GraphData() {
                AlimList = alimList,
                RpmList = rpmList
            };

            LimitLineCalculated = true;

            // 計算条件を保存する
            MainSeq.Config.CalcParam.CopyFrom(CalcParam);
        }

        public GraphData GraphData { get; set; }

        /// <summary>
        /// Builds G = (−wc²·M + i·wc·C + K)⁻¹ from 2×2 matrices. M and C are cloned before scaling,
        /// so the parameter matrices stay unchanged for the next frequency.
        /// </summary>
        private Complex[,] CalcG(LimitLineParam param, double wc) {
            var v1 = (double[,])param.M.Clone();
            v1.MultiplyArray((-1));
            v1.MultiplyArray(Math.Pow(wc, 2) );
            var v2 = (((double[,])param.C.Clone()).Multiply2X2(wc * Complex.ImaginaryOne));
            var g = v1.Add2X2(v2).Add2X2(param.K).Inverse2X2();
            return g;
        }

        private void CalcWc(LimitLineParam param) {
            // Natural frequency √(k/m) from the first diagonal entries. Example: K[0,0] = 4e6 and
            // M[0,0] = 1 give 2000, so the sweep runs from 1600 to 2400 in MinDivisions steps.
            var wc = Math.Sqrt(param.K[0, 0] / param.M[0, 0]);
            param.WC = LimitLineCalcFunc.LinerSpace(0.8 * wc, 1.2 * wc, CalcParam.MinDivisions);
        }
        #endregion

        #region データベースからデータを取得（計算条件、工具）
        public void GetDbData() {
            // A failed tool read raises an exception through Program.ThrowException instead of
            // going on with no tools.
            if(Not(Program.Viewer.DbManager.ReadTools(TargetMc.McId, out var tools))) {
                Program.ThrowException();
            }
            // First() throws when no tool's ToolNoStr equals the measurement's ToolNo.
            TargetTool = (from x in tools.First.Items
                          where x.Value.ToolNoStr == VibrationAnalysisData.ToolNo
                          select x.Value).First();

            // The tool's cutter count overwrites the copied setting and sets the teeth count in
            // CalcGraphData's rpm formula.
            CalcParam.CutterCount = TargetTool.CutterCount;

            var condition = new CuttingConditionSearchCondition();
            condition.McIdFilterEnabled = true;
            condition.SelectedMcIdList = new List<string>() { TargetMc.McId };
            condition.ToolNoFilterEnabled = true;
            condition.SelectedToolNoList = new List<int>() { TargetTool.No };

            // Searches with both the machine and tool-number filters on and passes int.MaxValue
            // and 0; the result list replaces CuttingConditions whole.
            var searchResult = Program.Viewer.Service.SearchDwhLatestCuttingCondition3(condition, int.MaxValue, 0);

            CuttingConditions = searchResult.ResultList;
        }

        public List<LatestCuttingCondition2> CuttingConditions {
            get;
            set;
        } = new List<LatestCuttingCondition2>();

        #endregion

        #region EXCELファイルへの書き込み

        public CalcMkcParam CalcMkcParam {
            get;
            set;
        } = new CalcMkcParam();

        /// <summary>
        /// Chart images are drawn first onto book.Worksheets.First(); the data sheet is added after
        /// them.
        /// </summary>
        public void ExportToExcel(FileInfo info, TChartEx gLimitLine, TChartEx gCompliance) {
            ExcelEPPlus.Write(info.FullName, book => {
                //グラフの貼り込み
                DrawGraphImg(gLimitLine, gCompliance, book);

                //生データの貼り込み
                DrawGraphData(EPPlusMixIn.Add(book.Worksheets, ""));
            });
        }

        /// <summary>
        /// Layout: columns 1–2 hold measured frequency and amplitude, 4–5 hold alim and rpm, and
        /// 7–8 hold MKC labels and values. Headers are in row 1 and data starts in row 2, leaving
        /// columns 3 and 6 as gaps.
        /// </summary>
        private void DrawGraphData(ExcelWorksheet sheet) {
            sheet.Name = ResStr(5);
            sheet.Cells[1, 1].Value = ResStr(6);
            sheet.Cells[1, 2].Value = ResStr(7);
            sheet.Cells[1, 4].Value = ResStr(8);
            sheet.Cells[1, 5].Value = ResStr(9);
            sheet.Cells[1, 7].Value = "MKC Data";
            // Freq and Amp are read at the same index, so Amp must be at least as long as Freq.
            for (var ii = 0; ii < MeasData.Freq.Count; ii++) {
                sheet.Cells[ii + 2, 1].Value = MeasData.Freq[ii];
                sheet.Cells[ii + 2, 2].Value = MeasData.Amp[ii];
            }

            for (var ii = 0; ii < GraphData.RpmList.Count; ii++) {
                sheet.Cells[ii + 2, 4].Value = GraphData.AlimList[ii];
                sheet.Cells[ii + 2, 5].Value = GraphData.RpmList[ii];
            }

            sheet.Cells[2, 7].Value = "M";
            sheet.Cells[2, 8].Value = CalcMkcParam.MValue;
            sheet.Cells[3, 7].Value = "K";
            sheet.Cells[3, 8].Value = CalcMkcParam.KValue;
            sheet.Cells[4, 7].Value = "C";
            // The row labelled "C" shows CValue2 and the row labelled "C'" shows CValue.
            sheet.Cells[4, 8].Value = CalcMkcParam.CValue2;
            sheet.Cells[5, 7].Value = "C'";
            sheet.Cells[5, 8].Value = CalcMkcParam.CValue;
            sheet.Cells[6, 7].Value = ResStr(11);
            sheet.Cells[6, 8].Value = CalcMkcParam.DeltaOmega;
            sheet.Cells[7, 7].Value = ResStr(12);
            sheet.Cells[7, 8].Value = CalcMkcParam.Ohm;
            sheet.Cells[8, 7].Value = "GMAX";
            sheet.Cells[8, 8].Value = CalcMkcParam.GMax;
        }

        private void DrawGraphImg(TChartEx gLimitLine, TChartEx gCompliance, ExcelWorkbook book) {
            Bitmap liminLineImg = gLimitLine.CreateBitmapForPrint();
            Bitmap complianceImg = gCompliance.CreateBitmapForPrint();
            // Mono's bitmaps have no resolution (0 dpi), on which EPPlus never finishes placing a picture
            foreach (var img in new[] { liminLineImg, complianceImg }.Where(x => x.HorizontalResolution <= 0)) img.SetResolution(96, 96);

            // Moves a picture down by index × (height / 30 + 1) rows, rounded down inside.
            // Example: a 600-pixel image gives 21 rows, so index 1 starts 21 rows lower.
            void SetOffset(ExcelPicture pic, Bitmap baseImg, int index) {
                double cmInPixel = 30;
                int rowCount = (int)(baseImg.Height / cmInPixel) + 1;
                rowCount *= index;
                pic.From.Row += rowCount;
                pic.To.Row += rowCount;
            }

            ExcelWorksheet sheet = book.Worksheets.First();
            sheet.Name = ResStr(10);

            // Compliance sits at index 0 (no shift) and the limit line at index 1, directly below
            // it.
            SetOffset(
                sheet.Drawings.AddPicture("Compliance", complianceImg),
                complianceImg,
                0);

            SetOffset(
                sheet.Drawings.AddPicture("LimitLine", liminLineImg),
                liminLineImg,
                1);

            // Both bitmaps are disposed only after both pictures have been added.
            liminLineImg.Dispose();
            complianceImg.Dispose();
        }
        #endregion

        #region 終了処理

        public void Term() {
        }
        #endregion

        /// <summary>
        /// Looks up a localized string by number in the "LimitLineSeq" section of the plugin
        /// resources.
        /// </summary>
        private static String ResStr(int no) {
            return ViewerPlugin.ResStr.Get("LimitLineSeq",no);
        }
    }
}
