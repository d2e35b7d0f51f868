/*
 * Shows the indicators found for a set of machine ids in a checkable grid, and returns the names
 * the user ticks. A caller passes machine ids and the names already in its search condition
 * through SetCondition before the form loads. The load handler then searches the service and fills
 * the grid, pre-ticking rows whose names are in that condition. OK collects the ticked names into
 * SelectedList, which the caller reads with GetList.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using GalleVio.McIndicators;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using GalleVio.ServiceArgses;

namespace EvlaTix.KMV.HistoryDataSearches
{
    /// <summary>
    /// 管理指標を選択するフォーム
    /// </summary>
    public partial class McIndicatorListForm : KMLib.Forms.KmDialogBase
    {
        /// <summary>現在の検索条件にある管理指標名のリスト</summary>
        private List<string> CurrentCondList { get; set; }
        /// <summary>選択した管理指標名のリスト</summary>
        private List<string> SelectedList { get; set; }
        /// <summary>管理指標リスト</summary>
        private List<McIndicatorInfo> IndicatorList { get; set; } = new List<McIndicatorInfo>();
        /// <summary>設備IDリスト</summary>
        private List<string> _mcIds;

        #region Init
        /// <summary>
        /// Designer texts are replaced with resource strings 3 to 11, so the caption and column
        /// headers come from the resource table.
        /// </summary>
        public McIndicatorListForm()
        {
            this.InitializeComponent();
            Gui.Init(this);
            this.ChangeFont();

            this.btnCancel.Text = ResStr(3);
            this.clmIndicatorName.HeaderText = ResStr(4);
            this.clmMcName.HeaderText = ResStr(5);
            this.clmTargetData.HeaderText = ResStr(6);
            this.clmPartsNo.HeaderText = ResStr(7);
            this.clmPartsName.HeaderText = ResStr(8);
            this.clmProcessName.HeaderText = ResStr(9);
            this.clmMainNo.HeaderText = ResStr(10);
            this.Text = ResStr(11);
        }

        /// <summary>
        /// ロード時
        /// </summary>
        private void McIndicatorListForm_Load(object sender, EventArgs e)
        {
            // The search result is written into this local inside the Progress callback and only
            // stored in IndicatorList afterwards.
            var list = new List<McIndicatorInfo>();
            Skin.Progress(ResStr(1), () =>
            {
                var cond = new McIndicatorInfoSearchCondition()
                {
                    SelectedMcIdList = this._mcIds,
                    McIdEmptyIsAllMc = true
                };
                list = Program.Service.SearchMcIndicatorInfos(cond);
            });
            this.IndicatorList = list;
            // DrawDgv reads CurrentCondList, so SetCondition must have run before the form loads.
            this.DrawDgv();

            this.lblIndicatorCount.Text = ResStr(2).FormatStr(this.IndicatorList.Count);
        }

        /// <summary>
        /// DGVを描画
        /// </summary>
        private void DrawDgv()
        {
            // Setting RowCount creates one empty row per indicator, and these rows are then filled
            // by index.
            this.dgv.RowCount = this.IndicatorList.Count;

            for (int i = 0; i < this.IndicatorList.Count; i++)
            {
                var indi = this.IndicatorList[i];
                var row = this.dgv.Rows[i];
                // Cell indexes 0 to 7 follow the column order added in InitializeComponent, with
                // the check box at 0.
                row.Cells[0].Value = this.CurrentCondList.Contains(indi.IndicatorName);
                row.Cells[1].Value = indi.IndicatorName;
                row.Cells[2].Value = indi.MachineryName;
                // TargetType is cast to IndicatorTargetType so that its display name is shown
                // instead of the raw number.
                row.Cells[3].Value = ((IndicatorTargetType)indi.TargetType).Name();
                row.Cells[4].Value = indi.PartsNum;
                row.Cells[5].Value = indi.PartsName;
                row.Cells[6].Value = indi.ProcessName;
                row.Cells[7].Value = indi.MainPrgName;

                // GetSelectedList reads names back from the Tag rather than from the cell text.
                row.Tag = indi;
            }
            this.dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
        }
        #endregion


        #region OKボタン
        private void btnOk_Click(object sender, EventArgs e)
        {
            this.SelectedList = this.GetSelectedList();
            this.DialogResult = DialogResult.OK;        
        }

        /// <summary>
        /// 選択した管理指標のリストを返す
        /// </summary>
        private List<string> GetSelectedList()
        {
            var list = new List<string>();
            for (int i = 0; i < this.dgv.RowCount; i++)
            {
                // Only a cell holding the bool true counts; null or any other value is skipped.
                object chk = this.dgv.Rows[i].Cells[0].Value;
                if (chk is bool && (bool)chk)
                {
                    var indi = this.dgv.Rows[i].TagOrDefault<McIndicatorInfo>();
                    if (indi != null)
                    {
                        list.Add(indi.IndicatorName);
                    }
                }
            }
            // Several rows can carry the same indicator name. For example, ticking two rows both
            // named "A" yields ["A"], kept in first-seen order.
            list = list.Distinct().ToList();
            return list;
        }
        #endregion


        #region その他メソッド
        /// <summary>
        /// 検索条件を設定する
        /// </summary>
        public void SetCondition(List<string> mcIds, List<string> strList)
        {
            // ToList makes copies, so later changes to the caller's lists do not reach the form; a
            // null argument throws here.
            this._mcIds = mcIds.ToList();
            this.CurrentCondList = strList.ToList();
        }

        /// <summary>
        /// 選択したリストを返す
        /// </summary>
        public List<string> GetList()
        {
            // This stays null unless OK was clicked.
            return this.SelectedList;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }
        #endregion

        private static string ResStr(int no)
        {
            // Strings are looked up by the form's name plus a number.
            return Program.ResStr.Get("McIndicatorListForm", no);
        }
    }
}
