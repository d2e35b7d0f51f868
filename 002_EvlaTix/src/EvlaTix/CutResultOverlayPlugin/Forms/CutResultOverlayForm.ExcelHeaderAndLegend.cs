/*
 * Builds the header row of the cut result Excel export and handles the overlay graph's
 * highlighting, legend clicks, series visibility and several button and grid events. Header
 * columns start with program, block and application labels. Optional tool number columns follow,
 * then one column per trend key per data item, each tinted with that item's graph color blended
 * toward white. Highlighting thickens the chosen line, moves it to the end of the series
 * collection, stores its tag date in HighlightDate and refreshes the legend. Series are matched to
 * visibility entries and process results through the DateTime held in each series tag.
 */
#region

using System;

using System.Collections.Generic;


using System.Drawing;



using System.Linq;

using System.Windows.Forms;



using Ralvero.Common.UI;

using EvlaTix.KMLib;

using EvlaTix.KMLib.Controls;

using EvlaTix.KMLib.Forms;

using EvlaTix.KMV;

using Ralvero.Common.Data;

using Ralvero.Common.Data.EPPlus;

using EvlaTix.KMLib.Work;

using GalleVio;

using GalleVio.AzureDb;

using GalleVio.SqlServerModel;

using OfficeOpenXml;

using OfficeOpenXml.Style;

using Steema.TeeChart;

using Steema.TeeChart.Styles;

using Steema.TeeChart.Tools;

using SWF = System.Windows.Forms;



using Color = System.Drawing.Color;

using Font = System.Drawing.Font;

using Point = System.Drawing.Point;

using Rectangle = System.Drawing.Rectangle;

using Excel = OfficeOpenXml.ExcelPackage;



#endregion



namespace EvlaTix.CutResultOverlayPlugin.Forms

{
    public sealed partial class CutResultOverlayForm : MdiChildFormBase

    {

        #region private methods



        private void WriteExcelHeader(ExcelWorksheet sheet, List<OutPutData> dataList)

        {

            // wCol starts at 0 and is incremented before each write, so the first header lands in
            // column 1, since EPPlus columns start at 1.
            var wCol = 0;

            var i = ExcelHeaderWriteRow;

            // There is one color per data item in list order, so headerColors[j] belongs to
            // dataList[j] in both loops below.
            var headerColors = dataList.Indexes()

                .Select(x => Gui.GetGraphColor(x)

                    .Blend(Color.White, 0.7))

                .ToList();



            wCol++;

            sheet.WriteCell(i, wCol, OverlayConfig.TargetMc.MajorType.ProgramWord(), false);

            sheet.Column(wCol).AutoFit();



            wCol++;

            sheet.WriteCell(i, wCol, OverlayConfig.TargetMc.MajorType.BlockWord(), false);

            sheet.Column(wCol).AutoFit();



            wCol++;

            sheet.WriteCell(i, wCol, ResStr("CutApplication"), false);

            sheet.Column(wCol).AutoFit();



            // When ToolSupport is set, each data item gets one tool number column, in list order.
            if (ToolSupport)

            {

                for (var j = 0; j < dataList.Count; j++)

                {

                    var data = dataList[j];

                    var toolNoHeaderStr = string.Format(ResStr("ToolNoFormat"), data.ExcelHeaderStr);

                    wCol++;

                    SetValueAndStyle(sheet, i, wCol, toolNoHeaderStr, headerColors, j);

                }

            }



            // With an empty list, the header stops after the fixed columns.
            var outData = dataList.FirstOrDefault();

            if (outData == null)

            {

                return;

            }



            // The first item's trend keys set the columns for every item, grouped by key and then
            // by item. For example, with two items, keys A and B, and ToolSupport set, columns 6
            // to 9 are item0/A, item1/A, item0/B and item1/B.
            var keyList = outData.TrendValues.Keys.ToList();

            foreach (var key in keyList)

            {

                for (var j = 0; j < dataList.Count; j++)

                {

                    // The item header and the key name with its unit sit on two lines within one
                    // cell.
                    var headerStr = $"{dataList[j].ExcelHeaderStr}\n{key.NameWithUnit}";

                    wCol++;

                    SetValueAndStyle(sheet, i, wCol, headerStr, headerColors, j);

                }

            }

        }



        void HighlightingSeries(Series s)

        {

            var hideItems = new List<Series>();



            // Each series is cast to Line. The chosen one gets a pen width of 6 and all others 2,
            // and the visible ones are gathered for the legend call below.
            foreach (Line line in graph.Series)

            {

                line.LinePen.Width = s == line ? 6 : 2;

                if (line.Visible)

                {

                    hideItems.Add(line);

                }

            }



            // The collection is copied, cleared and refilled so that the chosen series ends up
            // last. If s is not in the graph, the order is unchanged.
            var list = graph.Series.ToList();

            graph.Series.Clear();



            if (list.Contains(s))

            {

                list.Remove(s);

                list.Add(s);

            }



            foreach (var series in list)

            {

                graph.Series.Add(series);

            }



            // A series without a DateTime tag yields default(DateTime).
            HighlightDate = s.TagOrDefault<DateTime>();



            legendView.SetItems(GetLegendSeriesList(), List.New(s), hideItems);

        }



        private List<Series> GetLegendSeriesList()

        {

            // Legend entries are ordered by tag date, newest first.
            return graph.Series.ToList().OrderByDescending(x => x.TagOrDefault<DateTime>()).ToList();

        }



        public DateTime HighlightDate { get; set; }



        #endregion



        #region event methods



        private void Series_DblClick(object sender, SWF.MouseEventArgs e)

        {

            // Only Line series can be highlighted, so other senders are ignored.
            if (!(sender is Line s))

            {

                return;

            }



            HighlightingSeries(s);

        }



        private void legendView_ItemClick(object sender, LegendViewItemClickEventArgs e)

        {

            // A checkbox click toggles visibility. A click anywhere else on the item highlights
            // its series.
            if (e.IsCheckBox)

            {

                var checkValue = e.Item.IsChecked;

                var item = e.Item.Series;

                SeriesVisibleChange(item, checkValue);

            }

            else

            {

                if (!(e.Item.Series is Line s))

                {

                    return;

                }



                HighlightingSeries(s);

            }

        }



        private void SeriesVisibleChange(Series series, bool checkValue)

        {

            var datetime = series.TagOrDefault<DateTime>();



            // Only series whose tag date has an entry in SeriesVisibleSet can be toggled. An
            // unchanged value returns before anything is touched.
            if (SeriesVisibleSet.ContainsKey(datetime).Not())

            {

                return;

            }



            if (SeriesVisibleSet[datetime] == checkValue)

            {

                return;

            }



            SeriesVisibleSet[datetime] = checkValue;

            series.Visible = checkValue;

        }



        private void btnHighSamplingSelect_Click(object sender, EventArgs e)

        {

            // If the selection does not succeed, the current sampling config is kept and the
            // editor is not updated.
            var (success, selected) = HighSamplingFuncs.SelectHighSamplingConfig(OverlayConfig);

            if (success.Not())

            {

            return;

            }



            OverlayConfig.SelectedHighSpeedSampling = selected;



            editor.Update(false);

        }



        private void btnShowCutPathGraph_Click(object sender, EventArgs e)

        {

            Show3dGraphForm();

        }



        private void dgvProcessEnd_MouseDoubleClick(object sender, SWF.MouseEventArgs e)

        {

            if (dgvProcessEnd.SelectedRows.Count <= 0)

            {

                return;

            }



            // The row's tag must hold a ProcessEnd, otherwise nothing is shown.
            if (!(dgvProcessEnd.SelectedRows[0].TagOrDefault<ProcessEnd>() is ProcessEnd processEnd))

            {

                return;

            }



            DisplayProcessResult(processEnd);

        }



        private void btnGraphConfig_Click(object sender, EventArgs e)

        {

            var form = new GraphConfigForm();

            form.ConfigSrc = GraphConfig;



            // Edits are copied into the existing GraphConfig object and the axes are reapplied.
            // Cancelling leaves both unchanged.
            if (form.ShowDialogAndDispose() == DialogResult.OK)

            {

                GraphConfig.CopyFrom(form.GetEditedConfig());

                SetGraphAxis();

            }

        }



        private void legendView_ItemDoubleClick(object sender, LegendViewItemClickEventArgs e)

        {

            var startDate = e.Item.Series.TagOrDefault<DateTime>();



            // A default date means the series has no usable tag, so no process lookup is
            // attempted.
            if (startDate == default(DateTime))

            {

                return;

            }



            // The first ProcessEnd whose StartDate equals the series tag date is shown.
            var processEnd = ProcessEnds.FirstOrDefault(x => x.StartDate == startDate);



            if (processEnd != null)

            {

                DisplayProcessResult(processEnd);

            }

        }



        protected override void Dispose(bool disposing)

        {

            // The designer components are disposed only on an explicit dispose, before the base
            // class releases the form.
            if (disposing && components != null)

            {

                components.Dispose();

            }

            base.Dispose(disposing);

        }



        #endregion event methods

    }

}
