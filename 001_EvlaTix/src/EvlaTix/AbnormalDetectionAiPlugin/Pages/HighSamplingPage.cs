/*
 * Wizard page that shows the chosen high-sampling setting and lists the result's column names as
 * checkable rows, keeping the checked row indexes in Config.CsvColIndexes. Flow builds an
 * EditorFlow with two steps: config-to-control fills the grid from the config, and
 * control-to-config reads the checks back. The setting button calls SelectSetting and then
 * OnCtlChange(false), and a cell click calls OnCtlChange(true). GoForward calls OnCtlChange(true),
 * then Config.ValidateColIndexes, then NavigateNext, in that order.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using Action = System.Action;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>
    /// 高サンプリングレート設定と対象データ項目の選択画面
    /// </summary>
    internal partial class HighSamplingPage : LearningPageBase
    {
        private static string ResStr(int no)
        {
            // Strings are looked up by the page key "HighSamplingPage" and a number, and numbers 1
            // to 4 label the controls in the constructor.
            return ViewerPlugin.ResStr.Get("HighSamplingPage", no);
        }

        public HighSamplingPage()
        {
            InitializeComponent();

            Gui.Init(this);

            //---- 

            label1.Text = ResStr(1);
            btnSetting.Text = ResStr(2);
            label3.Text = ResStr(3);
            label5.Text = ResStr(4);
        }

        #region ...

        public override bool CanUsePrevButton
        {
            get { return true; }
        }

        public override bool CanUseNextButton
        {
            get { return true; }
        }

        public override void GoForward()
        {
            OnCtlChange(true);

            Config.ValidateColIndexes();

            NavigateNext();
        }

        #endregion

        #region ...

        protected override EditorFlow<LearningSeq> Flow
        {
            get
            {
                var editorFlow = new EditorFlow<LearningSeq>(Seq);

                //----

                editorFlow.AddConfigToCtl(() =>
                {
                    lblSetting.Text = SettingName;

                    //----

                    dgvItem.RefreshRows(Result.ColNames, (row, tag) =>
                    {
                        row.Cell(colCheck).AsCheckEx().Text = tag;
                        row.Cell(colCheck).AsCheckEx().AllSelectMenuUse = true;
                        // The row index is used as the column index, so CsvColIndexes {0, 2}
                        // checks the first and third names in Result.ColNames.
                        row.Cell(colCheck).Value = Config.CsvColIndexes.Contains(row.Index);

                        // Checked rows get a background blended from the accent and back colors,
                        // while unchecked rows get Color.Empty.
                        row.DefaultCellStyle.SetBackColors(row.Cell(colCheck).Value.Equals(true)
                            ? Gui.AccentColor.Blend(Gui.BackColor, 0.8)
                            : Color.Empty);
                    });
                    dgvItem.ResizeAutoHeight();

                    //----

                    dgvItem.Visible = SettingName.IsNotEmpty();
                });

                editorFlow.AddCtlToConfig(() =>
                {
                    // The list is cleared and rebuilt from the checked rows, so unchecked rows
                    // drop out and indexes come in row order.
                    Config.CsvColIndexes.Clear();

                    foreach (var row in dgvItem.Rows.ToList())
                    {
                        if (row.Cell(colCheck).Value.Equals(true)) Config.CsvColIndexes.Add(row.Index);
                    }
                });

                //----

                return editorFlow;
            }
        }

        #endregion

        #region ...

        protected override void OnNavigatingInner()
        {
        }

        #endregion

        #region ...
        
        /// <summary>The setting whose recordings are learned, and its pick</summary>
        protected virtual string SettingName => Config.HighSamplingSettingName;

        /// <summary>
        /// Both members are virtual, so a derived page can override which setting is shown and how
        /// it is picked.
        /// </summary>
        protected virtual void SelectSetting() => Seq.SelectHighSamplingSetting(this);

        private void btnSetting_Click(object sender, EventArgs e)
        {
            SelectSetting();
            OnCtlChange(false);
        }

        private void dgvItem_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            OnCtlChange(true);
        }

        #endregion
    }
}
