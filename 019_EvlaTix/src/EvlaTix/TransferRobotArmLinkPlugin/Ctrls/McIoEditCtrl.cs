/*
 * Edits the signal IO settings of whichever machine is picked in the machine list. Picking a
 * machine stores its id, and that selection or any edited field triggers an editor update. Config
 * and McInfo are looked up again on every access from Seq and SelectedMcId, and fall back to new
 * empty objects when nothing matches. Flow binds the SiO enable, IP address and port fields to the
 * config; when config is written to the controls, it also re-initialises the three IO lists and
 * decides which panels are visible. Signal changes from the lists and from the SiO toggle are
 * passed on through SignalChanged.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    /// <summary>
    ///  シグナルIO編集コントロール
    /// </summary>
    internal partial class McIoEditCtrl : UserControl
    {
        #region プロパティ

        /// <summary>
        /// 処理制御
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        private InterMcLinkConfigEditSeq Seq { get; set; }

        /// <summary>
        /// マシニング情報
        /// </summary>
        private MachineInfo McInfo => new List<MachineInfo> { Seq.TransferRobot }.Concat(Seq.LinkMachineryList).ToList().Find(x => x.McId == SelectedMcId) ?? new MachineInfo();

        /// <summary>
        /// 選択されたマシニングのシグナルIO設定
        /// </summary>
        private TransferRobotMcIosConfig Config => Seq.InterMcLinkEdit.McIoConfigs.ValueOrDefault(SelectedMcId) ?? new TransferRobotMcIosConfig();

        /// <summary>
        /// 選択されたマシニングID
        /// </summary>
        private string SelectedMcId { get; set; } = "";

        #endregion

        #region コンストラクタ

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public McIoEditCtrl()
        {
            // The layout is built before the design-mode check, so the designer still shows the
            // controls.
            this.InitializeComponent();

            // デザインモードの場合は、以下の処理は不要
            if (Program.IsDesignMode) return;

            Gui.Init(this); // デザイン適用
            this.RefreshTabIndex(); // タブINDEX再設定

            // リソース設定
            linerPanel3.Header.Text = ResStr(3); // "SiO ポート"
            // Resource numbers 3 to 9 replace the designer's placeholder texts; numbers 1 and 2
            // are used later for the PLC caption and the SiO warning.
            linerPanel2.Header.Text = ResStr(4); // "SiO IPアドレス"
            linerPanel1.Header.Text = ResStr(5); // "SiOデバイス"
            bolSioEnable.FalseText = ResStr(6); // "無効"
            bolSioEnable.TrueText = ResStr(7); // "有効"
            caption3.Text = ResStr(8); // "SiO設定"
            caption1.Text = ResStr(9); // "FANUCロボット IO設定"

            // シグナルID変更イベント
            mcIoRobot.SignalChanged += (sender, sigId) => this.SignalChanged(sender, sigId);
            // As with the robot list, signal changes from the PLC and SiO lists are raised again
            // with the list as sender.
            mcIoPlc.SignalChanged += (sender, sigId) => this.SignalChanged(sender, sigId);
            mcIoSio.SignalChanged += (sender, sigId) => this.SignalChanged(sender, sigId);
        }

        #endregion

        #region パブリック

        /// <summary>
        /// シグナルIO編集コントロール初期化
        /// </summary>
        public void Init(InterMcLinkConfigEditSeq seq)
        {
            // Seq must be set before any editor update, since Config, McInfo and Flow all read
            // through it.
            Seq = seq;

            targetMcCtrl.Init(Seq); // 接続マシニング
            // No machine is selected yet, so SelectedMcId is empty and the SiO panel ends up
            // hidden.
            editor.Update(false); // 編集データ
        }

        #endregion

        #region プライベート

        /// <summary>
        /// 制御データ設定/取得
        /// </summary>
        private EditorFlow<TransferRobotMcIosConfig> Flow =>
            new EditorFlow<TransferRobotMcIosConfig>(this.Config)
                // SiOデバイス
                .Add(bolSioEnable, x => x.Sio.Enable)
                // IPアドレス
                .Add(txtSioIpAddr, x => x.Sio.IpAddr)
                // ポート
                .Add(numSioPort, x => x.Sio.Port, x => x.Sio.PortRange)
                .AddConfigToCtl(() =>
                {
                    // Every panel is hidden before the lists are rebuilt; each is then shown again
                    // only if its condition below holds.
                    pnlRobot.Visible = pnlPlc.Visible = pnlSio.Visible = pnlSioList.Visible = false;

                    // 各IOリスト表示
                    mcIoRobot.Init(Seq, McInfo, Config.Robot);
                    mcIoPlc.Init(Seq, McInfo, Config.Plc);
                    mcIoSio.Init(Seq, McInfo, Config.Sio);

                    // MCが搬送ロボットの場合は、FANUCロボットIOを表示
                    pnlRobot.Visible = Seq.TransferRobot.McId == SelectedMcId;

                    // 選択したマシニンがFANUCまたは三菱の場合は、PLCを表示
                    var isFanucMitsubishi = McInfo.NcIsFanuc || McInfo.NcIsMitsubishi;
                    // The PLC panel needs the selected id to be in the linked machinery list and a
                    // FANUC or Mitsubishi NC; selecting only the transfer robot shows the robot
                    // panel but not this one.
                    pnlPlc.Visible = Seq.LinkMachineryList.Any(x => x.McId == SelectedMcId) && isFanucMitsubishi;

                    // SiOをの設定を表示
                    pnlSio.Visible = !SelectedMcId.IsNullOrEmpty();

                    // SiOデバイス情報表示
                    pnlSioList.Visible = Config.Sio.Enable;

                    // FANUC/ 三菱 PLC関連
                    capPlc.Text = ResStr(1).FormatStr(TransferRobotMcIoType.Plc.Name(McInfo.NcIsFanuc));
                });

        /// <summary>
        /// 制御データを編集データにセット
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e) => Flow.ConfigToCtl();

        /// <summary>
        /// 編集データを制御データにセット
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e) => Flow.CtlToConfig();

        /// <summary>
        /// 編集データチェック
        /// </summary>
        private void editor_Validate(object sender, EventArgs e) => Config.Validate();

        /// <summary>
        /// 編集データ変更
        /// </summary>
        private void ctrl_Change(object sender, EventArgs e) => editor.Update();

        /// <summary>
        /// マシニング選択変更
        /// </summary>
        private void targetMcCtrl_SelectionChanged(object sender, EventArgs e)
        {
            // The new id changes what Config and McInfo return, so the editor update that follows
            // reloads every field for that machine.
            SelectedMcId = targetMcCtrl.SelectedMcId;
            editor.Update(false);
        }

        /// <summary>
        /// SiOデバイス有効無効変更
        /// </summary>
        private void bolSioEnable_ValueChanged(object sender, EventArgs e)
        {
            // Changes raised while the editor is updating are ignored, which includes the editor
            // writing the config value into this box, so only a user's toggle reaches the check
            // below.
            if (editor.Updating) return;

            // This stays true unless the user answers No to the warning.
            var isOk = true;

            // 有効から無効にする場合の警告確認処理
            if (Config.Sio.Enable && bolSioEnable.Value.Not())
            {
                // 使用しているシグナルIDリスト
                var sigIds = Config.Sio.Signals.Keys.ToList();

                // SiO警告確認
                if (sigIds.Any(x => Seq.InterMcLinkEdit.UsedSigIds.Contains(x)))
                {
                    // The prompt appears only when the switch goes from enabled to disabled and at
                    // least one current SiO signal id is in UsedSigIds.
                    isOk = MsgBox.Show(
                        ResStr(2),
                        Program.Name, MsgBoxButtons.YesNo, MessageBoxIcon.Warning).IsOk();
                    // On Yes, the operations that use those signal ids are deleted before the
                    // editor update.
                    if (isOk) Seq.InterMcLinkEdit.DeleteOperationUsingSigIds(sigIds);
                }
            }

            // The user's answer goes to the update, so a declined warning updates with false.
            editor.Update(isOk);
            // The empty signal id is raised after every toggle, whether or not the change was
            // accepted.
            this.SignalChanged(this, "");
        }

        /// <summary>
        /// リソース文字列取得
        /// </summary>
        /// <param name="no">番号</param>
        /// <returns>リソース文字列</returns>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McIoEditCtrl), no);

        /// <summary>
        /// シグナルID変更イベント
        /// </summary>
        public event EventHandler<string> SignalChanged = (_, _) => { };

        #endregion
    }
}
