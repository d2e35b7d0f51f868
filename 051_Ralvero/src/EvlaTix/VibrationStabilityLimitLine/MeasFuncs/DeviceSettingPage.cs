using System;
using KM = EvlaTix.KMLib.Controls;
using EvlaTix.VibrationStabilityLimitLine.Seq;

namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
    /// <summary>
    /// デバイスとセンサの設定を行うページです。
    /// </summary>
    public partial class DeviceSettingPage : KM::KmNavigationPage
    {
        private MeasSeq MeasSeq { get; set; }
        /// <summary>
        /// This is not cached, so every access reads through the current MeasSeq.
        /// </summary>
        private SensorConfig SensorConfig => MeasSeq.SensorConfig;

        /// <summary>
        /// Called when [CTL to configuration].
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // NumericBox values are decimal, but both sensitivities are kept as double: the
            // accelerometer in mV/(m/s^2) and the hammer in mV/N.
            SensorConfig.AccSensitivity = (double)numAccSensitive.Value;
            SensorConfig.HammerSensitivity = (double)numHammer.Value;
        }

        /// <summary>
        /// Called when [configuration to CTL.
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Both boxes share the same SensitivityRange.
            numAccSensitive.SetValue(SensorConfig.AccSensitivity, SensorConfig.SensitivityRange);
            numHammer.SetValue(SensorConfig.HammerSensitivity, SensorConfig.SensitivityRange);
        }

        /// <summary>
        /// Updates the by control.
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
        private void ctrl_change(object sender, EventArgs e)
        {
            // This runs on Validated of either numeric box, after the user leaves it.
            editor.Update();
        }

        /// <summary>
        /// Handles the Load event of the DeviceSettingPage control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
        private void DeviceSettingPage_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DeviceSettingPage"/> class.
        /// </summary>
        /// <param name="measSeq">MeasSeq</param>
        public DeviceSettingPage(MeasSeq measSeq)
        {
            InitializeComponent();

            // Resource
            lblDetail.Text = ResStr(2);
            caption1.Text = ResStr(3);
            label3.Text = ResStr(4);
            label2.Text = ResStr(5);
            label1.Text = ResStr(6);
            caption2.Text = ResStr(7);

            // Lib
            this.pnlMain.BackColor = KM::Gui.BackColor;

            // SensorConfig reads through MeasSeq, so the editor handlers and GoForward need this
            // set first. Load fires only after the constructor.
            MeasSeq = measSeq;
        }

        /// <summary>
        /// Gos the forward.
        /// </summary>
        public override void GoForward()
        {
            // センサ設定を反映して計測開始
            Ralvero.Common.Data.Skin.Progress(ResStr(1), () =>
            {
                // The entered sensitivities are handed to logging before it opens, so logging
                // starts with them.
                MeasSeq.DataLoggingSeq.SensorConfig = MeasSeq.SensorConfig;
                MeasSeq.DataLoggingSeq.OpenAndStart();
            });

            // メイン設定更新
            MeasSeq.MainSeq.Config.SensorConfig.CopyFrom(SensorConfig);

            // 次画面へ遷移
            var page = MeasSeq.GetNextPage(GetType());
            NavigationFrame.Navigate(page);
        }

        /// <summary>
        /// Inits this instance.
        /// </summary>
        public void Init()
        {
            // This terminates the data logging that GoForward opens and starts.
            MeasSeq.DataLoggingSeq.Term();
        }

        /// <summary>
        /// 文字列リソースを取得します
        /// </summary>
        private static string ResStr(int no)
        {
            // Strings are keyed by class name and number, and nameof keeps the key in step with a
            // rename.
            return ViewerPlugin.ResStr.Get(nameof(DeviceSettingPage), no);
        }
    }
}
