/*
 * Fills a read-only grid with one row per result held by an InfoSeq, pairing each sensor's
 * readings with the location and PC details of its machine, and can export that grid to an Excel
 * file. The constructor localizes the headers and then stores the sequence. On load the form draws
 * whatever results Seq already holds, awaits Seq.Refresh, and draws again. Choosing machines
 * replaces Seq.SelectedMcs and repeats the same refresh-and-draw cycle. A double-click on a row
 * either shows that row's setting text or passes its result to Seq.ShowMenu.
 */
using EvlaTix.EnOceanSensorInfoPlugin.Properties;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.EnOceanSensorInfoPlugin
{
    partial class InfoForm :MdiChildFormBase
    {
        private InfoSeq Seq { get; }

        /// <summary>
        /// When true, InfoForm_Load returns at once, so the grid stays empty unless a caller runs
        /// Draw before ExportExcel.
        /// </summary>
        public bool ForOnlyExportExcel { get; set; }
        public InfoForm(InfoSeq seq)
        {
            InitializeComponent();
            // In design mode the constructor stops here, so Seq stays null and the headers keep
            // their designer placeholder text.
            if (Program.IsDesignMode) { return; }
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // Resource number 21 is skipped here because DrawGrid uses it as a format string for
            // the photo cells, not as a header.
            clmName.HeaderText = ResStr(2);
            clmSensorType.HeaderText = ResStr(3);
            clmSensorModel.HeaderText = ResStr(4);
            clmDeviceId.HeaderText = ResStr(5);
            clmSetting.HeaderText = ResStr(6);
            clmLastCommunicationDate.HeaderText = ResStr(7);
            clmNoReactionDay.HeaderText = ResStr(8);
            clmLastAccessDate.HeaderText = ResStr(9);
            clmCountry.HeaderText = ResStr(10);
            clmCompany.HeaderText = ResStr(11);
            clmFactory.HeaderText = ResStr(12);
            clmBuilding.HeaderText = ResStr(13);
            clmLineName.HeaderText = ResStr(14);
            clmEquipmentName.HeaderText = ResStr(15);

            btnMcSelect.Text = ResStr(16);
            btnExcelOutput.Text = ResStr(17);
            this.Text = ResStr(18);
            clmChNo.HeaderText = ResStr(19);
            clmPcName.HeaderText = ResStr(20);
            clmImageCount.HeaderText = ResStr(22);
            clmBatteryLevel.HeaderText = ResStr(23);
            Seq = seq;
        }


        public override string MenuId => ViewerPlugin.MenuId;


        public void Draw()
        {
            this.InvokeIfRequired(DrawGrid);
        }
        private void DrawGrid()
        {
            // When there are no results the grid is hidden instead of showing an empty table.
            grid.Visible = Seq.Results.Any();
            grid.RefreshRows(Seq.Results, (row, result) =>
            {
                row.Cell(clmName).Value = result.SensorInfo.Name;
                row.Cell(clmSensorType).Value = result.SensorInfo.Type.Name();
                row.Cell(clmSensorModel).Value = result.SensorInfo.Model;
                row.Cell(clmDeviceId).Value = result.SensorInfo.DeviceId;
                row.Cell(clmChNo).Value = result.SensorInfo.ChNo;
                row.Cell(clmSetting).Value = result.SensorInfo.ConfigStr;
                // A year before 2000, such as the year 1 of a default DateTime, counts as unset
                // and leaves the cell blank. Any other date is converted to local time and shown
                // as yyyy/MM/dd HH:mm.
                row.Cell(clmLastCommunicationDate).Value = result.SensorInfo.LastCommunicationDate.Year < 2000
                    ? "" : result.SensorInfo.LastCommunicationDate.ToLocalTime();
                row.Cell(clmLastCommunicationDate).Style.Format = "yyyy/MM/dd HH:mm";

                // A negative span shows "---" with no format. Otherwise the cell shows total days
                // with one decimal, so a 36-hour span shows 1.5. In both cases the back color
                // comes from the result and the fore color is derived from that back color.
                if (result.NoReactionSpan >= 0.Sec())
                {
                    row.Cell(clmNoReactionDay).Value = result.NoReactionSpan.TotalDays;
                    row.Cell(clmNoReactionDay).Style.Format = "0.0";
                }
                else
                {
                    row.Cell(clmNoReactionDay).Value = "---";
                    row.Cell(clmNoReactionDay).Style.Format = "";
                }
                row.Cell(clmNoReactionDay).Style.BackColor = result.NoReactionSpanColor;
                row.Cell(clmNoReactionDay).Style.ForeColor = result.NoReactionSpanColor.BackToFore();

                row.Cell(clmLastAccessDate).Value = result.McInfo.GetOperationWriteUtcDate().Year < 2000
                    ? "" : result.McInfo.GetOperationWriteUtcDate().ToLocalTime();
                row.Cell(clmLastAccessDate).Style.Format = "yyyy/MM/dd HH:mm";

                row.Cell(clmCountry).Value = result.McInfo.Country;
                row.Cell(clmCompany).Value = result.McInfo.Company;
                row.Cell(clmFactory).Value = result.McInfo.Factory;
                row.Cell(clmBuilding).Value = result.McInfo.Building;
                row.Cell(clmLineName).Value = result.McInfo.LineName;
                row.Cell(clmEquipmentName).Value = result.McInfo.Name;
                row.Cell(clmPcName).Value = result.McInfo.RunningPcName;
                // An ImageCount of 3 is filled into the ResStr(21) format, while 0 leaves the cell
                // blank. A negative battery level is also shown blank.
                row.Cell(clmImageCount).Value = result.SensorInfo.ImageCount >= 1 ? ResStr(21).FormatStr(result.SensorInfo.ImageCount) : "";
                row.Cell(clmBatteryLevel).Value = result.SensorInfo.BatteryLevel >= 0 ?result.SensorInfo.BatteryLevel:"";

            });
        }

        private async void InfoForm_Load(object sender, EventArgs e)
        {
            if (ForOnlyExportExcel)
            {
                return;
            }
            // This first Draw shows the current results before the slower refresh finishes.
            Draw();
            await Skin.Async(Seq.Refresh);
            Draw();
        }



        private async void btnMcSelect_Click(object sender, EventArgs e)
        {
            // The current selection seeds the picker. If it returns null or an empty list, the
            // selection, the data and the grid all stay unchanged.
            List<MachineInfo> selectedIds = Seq.SelectedMcs;

            selectedIds = Seq.Mcs.SelectItems<MachineInfo>(this, selectedIds);
            if (selectedIds.IsNullOrEmpty())
            {
                return;
            }
            Seq.SelectedMcs = selectedIds;

            await Skin.Async(Seq.Refresh);

            Draw();
        }

        private void btnExcelOutput_Click(object sender, EventArgs e)
        {
            // The file name is the current date and time under the viewer's document path. Because
            // selectFile defaults to true, the export goes through SelectAndWrite, and the toast
            // appears once ExportExcel returns.
            string excelFilePath = Program.Viewer.DocPath + "\\" +
                 System.DateTime.Now.ToYYMMDD(true) + "_" +
                  System.DateTime.Now.ToHHMMSS(true) + ".xlsx";
            ExportExcel(excelFilePath, null);

            Toast.Show(ResStr(1));
        }

        /// <summary>
        /// The pairs returned here, each a column Name with its current header, have the same shape
        /// that ExportExcel matches by DisplayProperty.
        /// </summary>
        public List<GridDisplayInfo> GetGridDisplayInfosForHistoryExport()
        {
            return grid.Columns.ToList().ToList(x => new GridDisplayInfo()
            {
                DisplayProperty = x.Name,
                Header = x.HeaderText
            });
        }

        public void ExportExcel(string excelFilePath, List<GridDisplayInfo> customInfos, bool selectFile = true)
        {
            var file = excelFilePath.ToFile();

            DataGridViewToExcel toExcel = new DataGridViewToExcel();
            toExcel.CellBackColorSupport = true;
            toExcel.CellForeColorSupport = true;
            // Columns named by an info get its header and stay visible. Infos whose
            // DisplayProperty matches no column are ignored. Any column not named by an info is
            // removed from the grid itself, so the form's grid stays changed after this export.
            if (customInfos != null)
            {
                //ヘッダーを入れ替える
                Dictionary<string, DataGridViewColumn> columns = grid.Columns.ToList()
                    .ToDictionary(x => x.Name);

                columns.Values.ToList().ForEach(x => x.Visible = false);
                foreach (GridDisplayInfo info in customInfos)
                {
                    DataGridViewColumn column = columns.ValueOrDefault(info.DisplayProperty);
                    if (column != null)
                    {
                        column.HeaderText = info.Header;
                        column.Visible = true;
                    }
                }

                foreach (var column in columns.Values.Where(x => !x.Visible).ToList())
                {
                    grid.Columns.Remove(column);
                }
            }

            if (selectFile)
            {
                toExcel.SelectAndWrite(grid, file);
            }
            else
            {
                toExcel.Write(grid, file);
            }
        }

        private void grid_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // A click on the header row gives a RowIndex of -1 and is ignored.
            if (e.RowIndex < 0)
            {
                return;
            }

            if (e.RowIndex >= 0 &&
                e.ColumnIndex == clmSetting.Index)
            {
                // The setting text uses "|" as a separator, and each part is shown on its own
                // line.
                MsgBox.Show(grid[e].Value.ToString().Replace("|", "\n"));
                return;
            }
            // Any other double-click passes the row's Tag, cast to InfoResult, to Seq.ShowMenu;
            // the cast gives null if the Tag holds something else.
            var info = grid.Rows[e.RowIndex].Tag as InfoResult;

            Seq.ShowMenu(this,info);
        }

        private void outputShortcutFileCtrl_OutputShortcut(object sender, EventArgs e)
        {
            //ショートカットに出力します
            Seq.Config.OutputShareConfig().IfFalseThenException();
        }


        /// <summary>
        /// Looks up a localized string by number under the "InfoForm" key.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("InfoForm", no);
    }
}
