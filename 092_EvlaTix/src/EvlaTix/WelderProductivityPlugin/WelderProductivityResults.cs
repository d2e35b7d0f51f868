/*
 * Builds one result per welder, part and process from a search and sorts them by the configured
 * column. It then offers the list as an Excel file, as a PNG of its grid, or as an alarm history
 * view for a single row. The config passed in drives both the sort order and the alarm history
 * date range.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.WelderProductivityPlugin
{
    /// <summary>
    /// 溶接生産性分析機能 検索結果リスト
    /// </summary>
    internal class WelderProductivityResults : List<WelderProductivityResult>
    {
        /// <summary>
        /// Kept only by the parameterless constructor; the search constructor replaces it.
        /// </summary>
        public WelderProductivityConfig Config { get; } = new WelderProductivityConfig();
        public WelderProductivityResults()
        {
        }
        public WelderProductivityResults(SearchResult<IProcessEnd> result, WelderProductivityConfig config)
        {
            Config = config;
            // 検索結果を以下のKey(溶接機ID,部品番号,工程名)でグループ化
            var group = result.ResultList.GroupBy(x => (x.McId, x.WorkPartsNo, x.ProcessName));
            this.Initialize(group.Select(x => new WelderProductivityResult(x.ToList())));
            // Multiplying by -1 reverses the order for descending sorts. List.Sort is not stable,
            // so rows with equal values may come out in any order.
            this.Sort((x, y) => x.GetValue(config.SortColumn).CompareTo(y.GetValue(config.SortColumn)) * (config.Acending ? 1 : -1));
        }
        /// <summary>
        /// Excel出力
        /// </summary>
        public void OutputExcel(Control owner, WelderProductivitySeq seq)
        {
            string fileName = SelectWriteFile(owner, "xlsx");
            // A blank file name returns before anything is written.
            if (fileName.IsNullOrWhiteSpace())
            {
                return;
            }
            new WelderProductivityExcel(this, seq, fileName).Output();
            Toast.Show(ResStr(1));
        }
        /// <summary>
        /// 画像保存
        /// </summary>
        public void OutputImage(DataGridViewEx dgv)
        {
            Skin.Dispose(dis =>
            {
                string fileName = SelectWriteFile(dgv.FindForm(), "png");
                if (fileName.IsNullOrWhiteSpace())
                {
                    return;
                }
                // Saved so the finally block restores the grid's layout even if drawing or saving
                // throws.
                var dock = dgv.Dock;
                var scrollBars = dgv.ScrollBars;
                try
                {
                    // Without docking the parent no longer sets the grid's size, so the resize
                    // calls can size it to its cells and the bitmap covers every row and column.
                    dgv.ScrollBars = ScrollBars.None;
                    dgv.Dock = DockStyle.None;
                    //全セルの高さを表示用に設定
                    dgv.ResizeAutoWidth();
                    dgv.ResizeAutoHeight();

                    var bmp = dis.Add(new System.Drawing.Bitmap(dgv.Width, dgv.Height));
                    var g = dis.Add(System.Drawing.Graphics.FromImage(bmp));
                    // White background under the drawn grid.
                    g.FillRectangle(System.Drawing.Brushes.White, 0, 0, bmp.Width, bmp.Height);
                    dgv.RefreshForPrint(() =>
                    {
                        dgv.DrawToBitmap(bmp, new System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height));
                    });
                    bmp.Save(fileName, System.Drawing.Imaging.ImageFormat.Png);
                }
                finally
                {
                    //設定を戻す
                    dgv.ScrollBars = scrollBars;
                    dgv.Dock = dock;
                }
                // Reached only after the image was saved; the early return skips it.
                Toast.Show(ResStr(2));
            });
        }
        private string SelectWriteFile(Control owner, string ext)
        {
            // The proposed file name sits in the viewer's document folder and carries a date
            // stamp.
            return KmSaveFileDialog.ShowAndOpen(owner, ext, Program.Viewer.DocPath + @"\WelderProductivity_" + DateTime.Now.ToYYMMDD(true) + "." + ext);
        }
        /// <summary>
        /// アラーム履歴表示
        /// </summary>
        public void ShowAlarmHistoryForm(WelderProductivityResult result)
        {
            // Alarms within the config's date range, limited to this row's machine, part and
            // process, oldest first.
            AlarmSearchCondition con = new AlarmSearchCondition();
            con.SortColumn = "AlarmStartDate";
            con.Acending = true;
            con.FromDate = Config.FromDate;
            con.ToDate = Config.ToDate;
            con.McIdFilterEnabled = true;
            con.SelectedMcIdList = new List<string>() { result.McId };
            con.WorkPartsNoFilterEnabled = true;
            con.SelectedWorkPartsNoList = new List<string>() { result.PartsNo };
            con.ProcessNameFilterEnabled = true;
            con.SelectedProcessNameList = new List<string>() { result.ProcessName };
            Program.Viewer.ShowAlarmHistoryForm(con);
        }

        static string ResStr(int no) { return ViewerPlugin.ResStr.Get("WelderProductivityResult", no); }
    }
}
