/*
 * Lets the user pick the three LCD background colours (normal, monitor, override) by clicking
 * coloured boxes. All three boxes share one click handler, which uses the sender to tell which box
 * was clicked. When the user accepts a colour, the handler copies all three box colours into the
 * static LcdColorInfo, hands a clone to DataManagement, writes them to the app config file if it
 * exists, and then asks the parent form to repaint.
 */
using static RobotRemoteControl.Common;
using System;
using System.Configuration;
using System.Drawing;
using System.Windows.Forms;

namespace RobotRemoteControl.MyForm
{
    public partial class FormLcdBackgroundColorSetting : Form
    {
        /// <summary>
        /// Shared colour set: Shown reads it into the boxes and each accepted pick writes it back,
        /// so it must be assigned before the form is shown.
        /// </summary>
        public static LcdColorInformation LcdColorInfo;
        private FormMain Main; //親フォーム

        public FormLcdBackgroundColorSetting(FormMain main)
        {
            InitializeComponent();
            this.Main = main;
        }

        // 表示時のイベント
        private void FormLcdBackgroundColorSetting_Shown(object sender, EventArgs e)
        {
            this.PictureBoxNormalBackgroundColorSetting.BackColor = LcdColorInfo.normalBackColor;
            this.PictureBoxMonitorBackgroundColorSetting.BackColor = LcdColorInfo.monitorBackColor;
            this.PictureBoxOverRideBackgroundColorSetting.BackColor = LcdColorInfo.overrideBackColor;
        }

        // 各背景色の色選択画面表示用イベント
        private void PictureBoxColorSetting_Click(object sender, EventArgs e)
        {
            // どっちの背景色か判断
            PictureBox whichPictureBox = (PictureBox)sender;
            // 表示初期色を設定
            ColorDialog dlg = new ColorDialog();
            // The dialog opens on the box's current colour; on Cancel nothing below runs, so no
            // state changes.
            dlg.Color = whichPictureBox.BackColor;
            // カスタムカラーを表示
            dlg.FullOpen = true;
            // ダイアログを表示し、戻り値が[OK]の場合は、背景色を設定する
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                // All three boxes are copied back, not only the clicked one, because the boxes
                // hold the current values.
                whichPictureBox.BackColor = dlg.Color;
                // フォームの LCD 背景色設定をメインフォームに適用する
                LcdColorInfo.normalBackColor = this.PictureBoxNormalBackgroundColorSetting.BackColor;
                LcdColorInfo.monitorBackColor = this.PictureBoxMonitorBackgroundColorSetting.BackColor;
                LcdColorInfo.overrideBackColor = this.PictureBoxOverRideBackgroundColorSetting.BackColor;
                // 参照型の場合、参照レベルの指定なので、このままでは参照先の LcdInfo が書き換わってしまう、
                // よって Clone で対応して保存する
                DataManagement.LcdInfoSetting(LcdColorInfo.Clone());

                // appConfigの更新
                if (System.IO.File.Exists(Application.ExecutablePath + ".config"))
                {
                    Configuration appConfig = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None);
                    // Each colour is stored as decimal "R,G,B" with alpha dropped, e.g. Lime gives
                    // "0,255,0".
                    appConfig.AppSettings.Settings["COL_NOMALBACK"].Value =
                        LcdColorInfo.normalBackColor.R.ToString() + "," + LcdColorInfo.normalBackColor.G.ToString() + "," + LcdColorInfo.normalBackColor.B.ToString();
                    appConfig.AppSettings.Settings["COL_MONITORBACK"].Value =
                        LcdColorInfo.monitorBackColor.R.ToString() + "," + LcdColorInfo.monitorBackColor.G.ToString() + "," + LcdColorInfo.monitorBackColor.B.ToString();
                    appConfig.AppSettings.Settings["COL_OVERRIDEBACK"].Value =
                        LcdColorInfo.overrideBackColor.R.ToString() + "," + LcdColorInfo.overrideBackColor.G.ToString() + "," + LcdColorInfo.overrideBackColor.B.ToString();
                    // Saving is skipped when no .config file exists, but the in-memory update and
                    // the repaint below still run.
                    appConfig.Save();
                }

                // LCD背景色の変更を反映
                Main.ChangeBackColor();
            }
        }
    }
}
