/*
 * Edits a setting name and the abnormal-detection conditions held in the edit sequence's current
 * EditItem. The constructor localizes the labels and stores the sequence, and the Flow property
 * binds each control to an EditItem field, with a range where one is given. The editor's
 * ConfigToCtl, CtlToConfig and AfterUpdate events are routed to this page's methods. Pressing the
 * finish button runs CheckConfig: it updates and validates the item, applies the high-sampling
 * configuration, and may ask the user before disabling other settings. Only when that succeeds
 * does GoForward end the edit.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AbnormalChipFragPrgPlugin.Edit;
using EvlaTix.AbnormalChipFragPrgPlugin.Menu;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
    internal partial class AbnormalDetectPage : KmNavigationPage
    {
        #region プロパティ

        // contextEditの編集対象
        private EditItemInfo EditItem => _editSeq.EditItem;

        public EditType EditType => EditType.AbnormalDetect;

        /// <summary>
        /// Previous is available unless the page was built as the first page. Next is always
        /// disabled, so the only way forward is the finish button.
        /// </summary>
        public override bool CanUsePrevButton => !_isFirstPage;

        public override bool CanUseNextButton => false;

        #endregion プロパティ

        #region コンストラクタ

        /// <summary>
        /// 名称、異常検知条件ページ
        /// </summary>
        /// <param name="editSeq"></param>
        /// <param name="isFirstPage"></param>
        public AbnormalDetectPage(EditSeq editSeq, bool isFirstPage = false)
        {
            InitializeComponent();

            // In design mode the constructor returns right after the layout is built, so resource
            // strings and _editSeq are never set.
            if (Program.IsDesignMode)
                return;

            Gui.Init(this);

            this.ChangeFont();

            // @{緑の説明文}
            this.lblDetail.Text    = ResStr(4);
            this.label10.Text      = ResStr(5);
            this.label3.Text       = ResStr(6);
            this.label9.Text       = ResStr(7);
            this.label1.Text       = ResStr(8);
            this.label8.Text       = ResStr(9);
            this.label7.Text       = ResStr(10);
            this.label2.Text       = ResStr(11);
            this.label6.Text       = ResStr(12);
            this.caption3.Text     = ResStr(13);
            this.label4.Text       = ResStr(14);
            this.caption2.Text     = ResStr(15);
            // @{kmボタン}
            this.btnEnd.Text       = ResStr(16);

            // The page starts hidden, and VisibleChanged calls Draw each time it becomes visible.
            this.Visible = false;

            _editSeq = editSeq;

            this.pnlMain.BackColor = Gui.BackColor;

            _isFirstPage = isFirstPage;
        }

        #endregion コンストラクタ

        #region フィールド

        /// <summary>
        /// 編集のシーケンス
        /// </summary>
        private readonly EditSeq _editSeq;

        private readonly bool _isFirstPage;

        #endregion フィールド

        #region メソッド

        /// <summary>
        /// Flowアクセサ
        /// </summary>
        private EditorFlow<EditItemInfo> Flow
        {
            get
            {
                // A new EditorFlow is built on every access and bound to whatever EditItem
                // _editSeq holds at that moment.
                var v = new EditorFlow<EditItemInfo>(EditItem);

                v.Add(this.txtSettingName, x => x.DbInfo.SettingName);

				// 上限閾値
                v.Add(this.numUpperThresh, x => x.DetectCondition.UpperThresh,
                    x => x.DetectCondition.UpperThreshRange);

				// ピークグループ数
                v.Add(() =>
                    {
                        // 推奨値
                        var recomend = _editSeq.GetRecomendPeakGroupNum();

                        // Each value in PeakGroupNumRange becomes one item whose value is the
                        // number. For example, with a recommended count of 4, the item for 4 shows
                        // "4" followed by ResStr(1), and every other item shows only its number.
                        var items = EditItem.DetectCondition.PeakGroupNumRange.GetValues().ToList(
                            num => new Nameable<int>(
                                $"{num}{(recomend == num ? ResStr(1) /* ★ */ : "")}",
                                num));

                        // 中味を設定する
                        this.cboPeakGroupNum.Items.Set(items);
                    });

                // The action that fills the combo's items is added before this binding of the
                // combo's value.
                v.Add(this.cboPeakGroupNum, x => x.DetectCondition.PeakGroupNum);

                // 異常なずれ幅[±]
                v.Add(this.numAbnormalDeviation, x => x.DetectCondition.AbnormalDeviation,
                    x => x.DetectCondition.AbnormalDeviationRange);

                // ピーク計算負荷
                v.Add(this.numPeakCalcStartLoad, x => x.DetectCondition.PeakCalcLoad,
                    x => x.DetectCondition.PeakCalcLoadRange);

                return v;
            }
        }

        private void AbnormalDetectPage_Load(object sender, EventArgs e)
        {
            // Runs an editor update with false when the page loads; the editor's handlers on this
            // page do the actual work.
            this.editor.Update(false);
        }

        private void AbnormalDetectPage_VisibleChanged(object sender, EventArgs e)
        {
            if (this.Visible)
            {
                Draw();
            }
        }

        public override void GoForward()
        {
            // Called from btnEnd_Click only after CheckConfig returns true.
            _editSeq.EndEdit();
        }

        private void ConfigToCtl()
        {
            // Draw runs before the flow copies the config values into the controls.
            Draw();
            this.Flow.ConfigToCtl();
        }

        private void CtlToConfig()
        {
            this.Flow.CtlToConfig();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            CtlToConfig();
        }

        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            this.Draw();
        }

        ///<summary>
        /// 確定
        ///</summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnEnd_Click(object sender, EventArgs e)
        {
            if (!CheckConfig())
                return;

            GoForward();
        }

        private bool CheckConfig()
        {
            try
            {
                // The editor's CtlToConfig event is wired to this page, so this update is where
                // control values can reach EditItem before CheckValidate inspects it.
                this.editor.Update();
                EditItem.CheckValidate();

                _editSeq.SetHighSamplingConfig();

                // 他の設定値の使用状況チェック
                var (result, overRange, overRangeHighFreq) =
                    MenuSeq.CheckOtherMeasSetting(EditItem, _editSeq.DbSettings);

                // 制限をかいくぐるかどうか
                if (!result)
                {
                    //デフォルトの禁止ボタンにEnterキーが行かないようにする
                    var buttons = MsgBoxButtons.YesNoHelp;
                    // If the user gives any answer other than OK, the method returns false and no
                    // other setting is disabled. Otherwise the over-range settings reported by
                    // CheckOtherMeasSetting are disabled.
                    if (MsgBox.Show(ResStr(2)
                            /* チップ・フラグメント監視とリングギア検査の
                               ピーク計算回数制限をこえました。
                               ピーク計算を行っていない監視項目のピーク計算を
                               無効にして設定しますか? */,
                            ResStr(3) /* 確認 */,
                            buttons).IsNotOk())
                    {
                        return false;
                    }

                    MenuSeq.DisableOtherConfig(overRange, overRangeHighFreq);
                }

                return true;
            }
            catch (Exception ex)
            {
                // An exception from any step is shown in a message box titled with Program.Name,
                // and false keeps the page open.
                MsgBox.Show(ex.Message, Program.Name);
                return false;
            }
        }

        /// <summary>
        /// Looks up strings by this class's name plus a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AbnormalDetectPage), no);

        #endregion メソッド
    }
}
