/*
 * Averages repeated vibration measurements into one spectrum and keeps their raw time signals.
 * CreateResult fills Phase, Amp, Coherence, Freq, RawAccData, RawPowerData and SamplingFreq from
 * the list given to the constructor. SetResultFromDbData fills the same properties from a stored
 * record instead. ExportResult writes charts, spectrum and raw signals to Excel, and
 * GetDataBaseResult packs the properties for storage. Either filling method must run before
 * exporting or packing.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;

using Ralvero.Common.UI;

using OfficeOpenXml;
using OfficeOpenXml.Drawing;

using EvlaTix.VibrationStabilityLimitLine.MeasFuncs;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using GalleVio.SqlServerModel;

namespace EvlaTix.VibrationStabilityLimitLine.Seq {
    class MeasResultSeq {
        private List<MeasResult> MeasResultList {
            get;
            set;
        }

        internal List<float> Phase {
            get;
            set;
        } = new List<float>();

        internal List<float> Amp {
            get;
            set;
        } = new List<float>();

        internal List<float> Coherence {
            get;
            set;
        } = new List<float>();

        internal List<float> Freq {
            get;
            set;
        } = new List<float>();

        internal List<List<float>> RawAccData {
            get;
            set;
        } = new List<List<float>>();

        internal List<List<float>> RawPowerData {
            get;
            set;
        } = new List<List<float>>();

        internal int SamplingFreq {
            get;
            set;
        } = -1;

        public MeasResultSeq(List<MeasResult> measResultList) {
            // ToList copies the list itself, so later changes to the caller's list do not change
            // what is averaged.
            MeasResultList = measResultList.ToList();
        }

        /// <summary>
        /// Needs at least one measurement. Freq and SamplingFreq come from the first, and every
        /// measurement must have at least three AdValues entries: index 1 is acceleration and index
        /// 2 is power.
        /// </summary>
        internal void CreateResult() {
            Phase = CalcValueAve((from x in MeasResultList
                                  select x.Phase).ToList());
            Coherence = CalcValueAve((from x in MeasResultList
                                      select x.Coherence).ToList());
            Amp = CalcValueAve((from x in MeasResultList
                                select x.Amp).ToList());

            Freq = (from x in MeasResultList.First().Frequency
                    select x).ToFloats().ToList();

            RawAccData = (from x in MeasResultList
                          select x.AdValues[1].ToFloats().ToList()).ToList();

            RawPowerData = (from x in MeasResultList
                            select x.AdValues[2].ToFloats().ToList()).ToList();

            SamplingFreq = MeasResultList.First().SamplingFreq;
        }

        /// <summary>
        /// Point-by-point mean across measurements, with length set by the first list. Example:
        /// [[1, 2], [3, 4]] gives [2, 3]. Every list must be at least as long as the first.
        /// </summary>
        private List<float> CalcValueAve(List<List<double>> value) {
            List<float> result = new List<float>();
            for(int ii = 0; ii < value[0].Count; ii++) {
                double v = 0;
                for(int jj = 0; jj < value.Count; jj++) {
                    v += value[jj][ii];
                }
                result.Add((v / value.Count).ToFloat());
            }
            return result;
        }

        /// <summary>
        /// Three sheets in order: chart images on the first sheet, then the averaged spectrum, then
        /// the raw time signals.
        /// </summary>
        internal void ExportResult(FileInfo fileInfo, TChartEx gTopology, TChartEx gCompliance, TChartEx gCoherence) {
            ExcelEPPlus.Write(fileInfo.FullName, book => {
                //グラフの貼り込み
                DrawGraphImg(gTopology, gCompliance, gCoherence, book);

                //生データの貼り込み
                ExcelWorksheet sheet = EPPlusMixIn.Add(book.Worksheets, "");
                DrawGraphData(sheet);

                //生データの貼り込み
                ExcelWorksheet sheet2 = EPPlusMixIn.Add(book.Worksheets, "");
                DrawMeasData(sheet2);
            });
        }

        /// <summary>
        /// Phase, Amp and Coherence are read at Freq's indexes, so each must be at least as long as
        /// Freq.
        /// </summary>
        private void DrawGraphData(ExcelWorksheet sheet) {
            sheet.Name = ResStr(1);
            sheet.Cells[1, 1].Value = ResStr(2);
            sheet.Cells[1, 2].Value = ResStr(3);
            sheet.Cells[1, 3].Value = ResStr(4);
            sheet.Cells[1, 4].Value = ResStr(5);
            for (var ii = 0; ii < Freq.Count; ii++) {
                sheet.Cells[ii + 2, 1].Value = Freq[ii];
                sheet.Cells[ii + 2, 2].Value = Phase[ii];
                sheet.Cells[ii + 2, 3].Value = Amp[ii];
                sheet.Cells[ii + 2, 4].Value = Coherence[ii];
            }
        }

        /// <summary>
        /// Each measurement gets a 4-column block: time, acceleration, power, then a blank column.
        /// Example: with SamplingFreq 1000, measurement 1 uses columns 5–7, and row 3 holds time
        /// 0.001.
        /// </summary>
        private void DrawMeasData(ExcelWorksheet sheet) {
            sheet.Name = ResStr(6);

            // Time step between samples is 1 / SamplingFreq, so SamplingFreq must already be set
            // by CreateResult or SetResultFromDbData.
            double timer = 1.0 / SamplingFreq.ToDbl();
            for (var jj = 0; jj < RawAccData.Count; jj++) {
                var acc = RawAccData[jj];
                // Power is read at acceleration's indexes, so each power list must be at least as
                // long as the matching acceleration list.
                var power = RawPowerData[jj];
                var from = jj * 4 + 1;
                sheet.Cells[1, from + 0].Value = ResStr(7);
                sheet.Cells[1, from + 1].Value = ResStr(8);
                sheet.Cells[1, from + 2].Value = ResStr(9);
                for (var ii = 0; ii < acc.Count; ii++) {
                    var row = ii + 2;
                    sheet.Cells[row, from + 0].Value = ii * timer; ;
                    sheet.Cells[row, from + 1].Value = acc[ii];
                    sheet.Cells[row, from + 2].Value = power[ii];
                }
            }
        }

        private static void DrawGraphImg(TChartEx gTopology, TChartEx gCompliance, TChartEx gCoherence, ExcelWorkbook book) {
            Bitmap topology = gTopology.CreateBitmapForPrint();
            Bitmap compliance = gCompliance.CreateBitmapForPrint();
            Bitmap coherence = gCoherence.CreateBitmapForPrint();
            // Mono's bitmaps have no resolution (0 dpi), on which EPPlus never finishes placing a picture
            foreach (var img in new[] { topology, compliance, coherence }.Where(x => x.HorizontalResolution <= 0)) img.SetResolution(96, 96);
            // Stacks pictures by index × (height / 20 + 1) rows. Example: a 400-pixel image gives
            // 21 rows, so index 2 is shifted 42 rows.
            void SetOffset(ExcelPicture pic, Bitmap baseImg, int index) {
                double cmInPixel = 20;
                int rowCount = (int)(baseImg.Height / cmInPixel) + 1;
                rowCount *= index;
                pic.From.Row += rowCount;
                pic.To.Row += rowCount;
            }

            ExcelWorksheet sheet = book.Worksheets.First();
            sheet.Name = ResStr(10);

            SetOffset(
                sheet.Drawings.AddPicture("Topology", topology),
                topology,
                0);

            SetOffset(
                sheet.Drawings.AddPicture("Compliance", compliance),
                compliance,
                1);

            SetOffset(
                sheet.Drawings.AddPicture("Coherence", coherence),
                coherence,
                2);

            topology.Dispose();
            compliance.Dispose();
            coherence.Dispose();
        }

        /// <summary>
        /// Assigns the current lists by reference, so the returned object and this instance share
        /// the same list objects.
        /// </summary>
        public VibrationAnalysisMeasData GetDataBaseResult() {
            return new VibrationAnalysisMeasData() {
                Phase = Phase,
                Amp = Amp,
                Coherence = Coherence,
                Freq = Freq,
                RawAccData = RawAccData,
                RawPowerData = RawPowerData,
                SamplingFreq = SamplingFreq
            };
        }

        /// <summary>
        /// Replaces every result property with the stored data, so no averaging by CreateResult is
        /// needed before exporting.
        /// </summary>
        public void SetResultFromDbData(VibrationAnalysisData measSeqResultData) {
            var dbResult = measSeqResultData.GetMeasData();
            Phase = dbResult.Phase;
            Amp = dbResult.Amp;
            Coherence = dbResult.Coherence;
            Freq = dbResult.Freq;
            RawAccData = dbResult.RawAccData;
            RawPowerData = dbResult.RawPowerData;
            SamplingFreq = dbResult.SamplingFreq;
        }

        /// <summary>
        /// Looks up a localized string by number in the "MeasResultSeq" section of the plugin
        /// resources.
        /// </summary>
        private static String ResStr(int no) {
            return ViewerPlugin.ResStr.Get("MeasResultSeq",no);
        }
    }
}
