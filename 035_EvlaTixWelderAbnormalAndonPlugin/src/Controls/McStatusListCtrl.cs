/*
 * Shows one grid row per selected machine, with its location text and a stacked bar of warning
 * colours, and raises McStatusValueChange when the user commits a new trend type in the combo box.
 * Init must supply the AndonSeq before Draw is called with refreshMc true, because DrawMcList
 * reads the selected machines from it. Draw stores the graph data by machine id, can rebuild the
 * rows and column widths, then repaints every row's bar cell and sorts again.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Enums;
using EvlaTix.ViewerPluginBase;
using EvlaTix.WelderAbnormalAndonPlugin.Dashboards;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.Enums;
using Steema.TeeChart.Styles;

namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
    /// <summary>
    /// WelderAbnormalAndon機器状態一覧コントロール
    /// </summary>
    public partial class McStatusListCtrl : UserControl
    {
        /// <summary>
        /// 判定対象値が変更されたときの処理
        /// </summary>
        public event EventHandler<McStatusValueChangeEventArgs> McStatusValueChange = delegate { };

        /// <summary>
        /// 表示対象値定義
        /// </summary>
        internal CutResultTrendType TrendType { get; set; } = CutResultTrendType.Alarm;

        /// <summary>
        /// 表示中のグラフ情報一覧
        /// </summary>
        private Dictionary<string, DashboardGraphData> CurrentGraphData { get; set; } = new Dictionary<string, DashboardGraphData>();



        /// <summary>
        /// 機器状態コントロールのクラスを作成
        /// </summary>
        public McStatusListCtrl()
        {
            InitializeComponent();
            // In design mode, resource lookup and combo filling are skipped, so the designer shows
            // the default headers.
            if (Program.IsDesignMode) return;

            // Fills the combo with the abnormal level types, using AndonSeq.GetTrendValueName for
            // display text, then selects the current TrendType, which defaults to Alarm.
            cboTargetValue.Items.Set(WelderAbnormalDetData.AbnormalLvTypes, AndonSeq.GetTrendValueName);
            cboTargetValue.SelectItem(TrendType);

            //リソース読み込み
            clmCountry.HeaderText   = ResStr(1);
            clmCompany.HeaderText   = ResStr(2);
            clmFactory.HeaderText   = ResStr(3);
            clmBuilding.HeaderText  = ResStr(4);
            clmLineName.HeaderText  = ResStr(5);
            clmMcName.HeaderText    = ResStr(6);
            clmRemark.HeaderText    = ResStr(7);
            clmGraph.HeaderText     = ResStr(8);
            label1.Text             = ResStr(9);
        }

        /// <summary>
        /// WelderAbnormalAndon情報を保持するクラス
        /// </summary>
        private AndonSeq Seq { get; set;}



        /// <summary>
        /// McからDgvの表示の幅を計算
        /// </summary>
        /// <param name="machineInfos"></param>
        public void DgvResizeFromMcs(List<MachineInfo> machineInfos)
        {
            // Each text column is sized from that column's own values; for an empty machine list
            // DgvResize returns early, so widths stay as they were.
            DgvResize(clmCountry, machineInfos.Select(x => x.Country));
            DgvResize(clmCompany, machineInfos.Select(x => x.Company));
            DgvResize(clmFactory, machineInfos.Select(x => x.Factory));
            DgvResize(clmBuilding, machineInfos.Select(x => x.Building));
            DgvResize(clmLineName, machineInfos.Select(x => x.LineName));
            DgvResize(clmMcName, machineInfos.Select(x => x.Name));
            DgvResize(clmRemark, machineInfos.Select(x => x.Remarks));
        }

        /// <summary>
        /// 判定対象値が変更されたときに呼び出されます。 
        /// </summary>
        /// <param name="e">イベント パラメータ。</param>
        protected virtual void OnMcStatusValueChange(McStatusValueChangeEventArgs e)
        {
            // The event starts with an empty delegate, so this call works even with no
            // subscribers.
            McStatusValueChange(this, e);
        }

        /// <summary>
        /// 内容更新
        /// </summary>
        internal void Draw(bool refreshMc, Dictionary<string, DashboardGraphData> graphData)
        {
            // DrawGraph reads this dictionary by each row's McId, so every machine shown in the
            // grid must have a key here or the indexer throws KeyNotFoundException.
            CurrentGraphData = graphData;
            // With refreshMc false the existing rows and their Tag values are kept and only the
            // bars are repainted.
            if (refreshMc) DrawMcList();
            DrawGraph();
        }
        
        internal void Init(AndonSeq seq)
        {
            // Must run before Draw(true, ...), since DrawMcList calls Seq.GetSelectedMcInfos.
            Seq = seq;
        }
        
        /// <summary>
        /// 判定対象値の変更処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void cboTargetValue_SelectionChangeCommitted(object sender, EventArgs e)
        {
            // Only the event carries the new value; the TrendType property is not changed here.
            var trendType = cboTargetValue.SelectedItem<CutResultTrendType>();
            
            //判定対象値が変更されたときに呼び出される
            OnMcStatusValueChange(new McStatusValueChangeEventArgs() { TrendType = trendType });
        }
        
        private void DgvResize(DataGridViewTextBoxColumn clm, IEnumerable<string> lbls)
        {
            // Materialises the sequence once so it can be checked for emptiness and then passed
            // on.
            var values = lbls.ToList();
            if (values.Any().Not()) return;

            AnyClass.DgvResize(dgv, clm, values, true, 20);
        }

        /// <summary>
        /// グラフを描画します
        /// </summary>
        private void DrawGraph()
        {
            for (int i = 0; i < dgv.RowCount; i++)
            {
                var row = dgv.Rows[i];
                // The Tag is the MachineInfo stored by DrawMcList, which links the row to its
                // graph data.
                var mcInfo = row.TagOrDefault<MachineInfo>();
                var dashData = CurrentGraphData[mcInfo.McId];

                var cell = row.Cell(clmGraph).AsMultiHBarChart();
                List<double> values = new List<double>();
                List<Color> colors = new List<Color>();

                // Each warning entry adds one segment of width 1, coloured by its value, so all
                // segments are the same width and follow the WarningList order.
                foreach (var pair in dashData.WarningList)
                {
                    // グラフの塗り
                    values.Add(1);
                    colors.Add(pair.Value.BackColor());
                }
                cell.ChartColors = colors;
                cell.ChartValues = values;

                // ★ 隙間がなくくっつける
                cell.MultiBarStyle = MultiBars.Stacked;
                // Each warning adds 1, so the axis ends at the count. For example, 5
                // warnings give a sum of 5 and an axis max of 5.
                cell.XAxisMax = values.Sum();
            }

            //ソート状態保存
            var sortColumn = dgv.SortedColumn;
            var sortOrder = dgv.SortOrder;
            // Changing cell contents does not sort again by itself, so a sorted grid is sorted
            // again by the same column and direction; an unsorted grid keeps its row order.
            if (sortOrder.Equals(SortOrder.None).Not())
            {
                dgv.Sort(sortColumn,
                    sortOrder.Equals(SortOrder.Ascending)
                        ? ListSortDirection.Ascending
                        : ListSortDirection.Descending);
            }
        }

        /// <summary>
        /// 対象設備一覧更新
        /// </summary>
        private void DrawMcList()
        {
            //設備数 = データ数 = 行数
            dgv.RowCount = CurrentGraphData.Count;

            // The row count comes from the graph data and the loop count from the selected
            // machines; for example, 3 keys and 3 machines give rows 0–2, numbered 1–3.
            var mcs = Seq.GetSelectedMcInfos();

            for (int i = 0; i < mcs.Count; i++)
            {
                var row = dgv.Rows[i];
                var mc = mcs[i];

                // The No column is 1-based, while row indexes start at 0.
                row.Cell(clmNo).Value = (i + 1);
                row.Cell(clmCountry).Value = mc.Country;
                row.Cell(clmCompany).Value = mc.Company;
                row.Cell(clmFactory).Value = mc.Factory;
                row.Cell(clmBuilding).Value = mc.Building;
                row.Cell(clmLineName).Value = mc.LineName;
                row.Cell(clmMcName).Value = mc.Name;
                row.Cell(clmRemark).Value = mc.Remarks;
                row.Tag = mc;
            }

            // Widths are recomputed after the rows are filled, from the same machine list.
            DgvResizeFromMcs(mcs);
        }

        /// <summary>
        /// リソースリストから文字列取得
        /// </summary>
        /// <remarks>フォームごとに定型です</remarks>
        private static string ResStr(int no)
        {
            // Strings are looked up by this control's type name and a number; here 1 to 7 are the
            // location headers, 8 the graph header and 9 the label.
            return ViewerPlugin.ResStr.Get(nameof(McStatusListCtrl), no);
        }
    }

    /// <summary>
    /// 判定対象値変更イベントの引数
    /// </summary>
    public class McStatusValueChangeEventArgs : EventArgs
    {
        /// <summary>
        /// アンドンの表示対象値
        /// </summary>
        public CutResultTrendType TrendType { get; set; }
    }
}
