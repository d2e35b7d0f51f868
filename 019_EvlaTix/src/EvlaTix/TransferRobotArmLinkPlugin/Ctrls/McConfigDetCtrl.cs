/*
 * Shows one machine's transfer-link settings as read-only label rows. Draw is the single entry
 * point: it finds the machine by id in Seq, picks which rows apply to the robot type, and fills
 * each value label. Row captions come from numbered resource strings under the control's own key,
 * so Seq must be assigned before Draw runs.
 */
namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    using Ralvero.Common.Data;
    using KMLib.Controls;
    using GalleVio;
    using GalleVio.SqlServerModel;
    using System.Linq;
    using ViewerPluginBase;

    /// <summary>
    /// ●画面: 041.搬送ロボット連携画面（6727000）
    /// ●パーツ名: 6727014 工程間停止設定
    /// </summary>
    public partial class McConfigDetCtrl : System.Windows.Forms.UserControl
    {
        public McConfigDetCtrl()
        {
            InitializeComponent();
            // In the designer, the control keeps its designer-set captions and skips the runtime
            // setup.
            if (Program.IsDesignMode) return;

            KMLib.Controls.Gui.Init(this);
            Ralvero.Common.UI.ControlMixIn.ChangeFont(this);
            Ralvero.Common.UI.ControlMixIn.RefreshTabIndex(this);

            label6.Text = ResStr(4);
            label4.Text = ResStr(5);
            caption1.Text = ResStr(6);
            label2.Text = ResStr(7);
            label17.Text = ResStr(8);
            label3.Text = ResStr(9);
        }

        public TransferRobotArmLinkSeq Seq { get; set; }

        internal void Draw(TransferLinkMcConfig config, MachineMajorType robotMajorType)
        {
            // An unknown McId falls back to an empty machine, so the caption still renders.
            var mc = Seq.Mcs.FirstOrDefault(x => x.McId == config.McId) ?? new KMLib.MachineInfo();
            SwitchCtrlVisible(robotMajorType);
            capName.Text = ResStr(1).FormatStr(mc.Name);
            lblStationNo.Text = config.StandbyStationNo.ToString();
            lblStopLinkEnabled.Text = config.ProcessStopLinkEnabled ? ResStr(2) : ResStr(3);
            // Stop-detail rows are filled even when hidden, so toggling the flag needs only a
            // redraw.
            pnlStopInfo.Visible = config.ProcessStopLinkEnabled;

            lblProcessStation.Text = config.ProcessStopStationNo.ToString();
            lblStyleNo.Text = config.ProcessStopExecStyleNo.ToString();
            lblStopTaskNo.Text = config.ProcessStopExecTaskNo.ToString();
        }

        private void SwitchCtrlVisible(MachineMajorType robotMajorType)
        {
            // A handling robot hides both station rows. A transfer robot shows the task number
            // instead of the style number.
            lpWaitStation.Visible = robotMajorType.IsHandlingRobot().Not();
            lpStopWorkSt.Visible = robotMajorType.IsHandlingRobot().Not();
            lpStopStyleNo.Visible = robotMajorType.IsTransferRobot().Not();
            lpStopTaskNo.Visible = robotMajorType.IsTransferRobot();
        }

        /// <summary> resources </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("McConfigDetCtrl", no);
        }
    }
}
