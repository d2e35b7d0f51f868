/*
 * Edits one transfer-link configuration for the robot in EditSeq. A left grid lists the linked
 * machinery, and the right side holds settings for the whole link plus per-machine settings for
 * the machine picked in that grid. Values move between controls and EditSeq.EditLinkInfo through
 * the `editor` component: its ConfigToCtl event runs the steps that EditorFlow builds, CtlToConfig
 * copies the controls back, and Validate calls InfoConfig.Validate. Input handlers call
 * editor.Update; the code's own actions call editor.Update(false). SelectedMcId is the shared
 * state that picks which McConfigs entry the per-machine controls read and write. DrawInner shows
 * or hides rows by robot major type and run order type, and the finish button runs CheckConfig
 * before Seq.EditEnd.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.TransferRobotArmLinkPlugin.Properties;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;


namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    /// <summary>
    /// 設備設定ロジック
    /// </summary>
    internal partial class ConfigEditCtrl : NavigationBase
    {
        /// <summary>
        /// ロボットの大分類
        /// </summary>
        private GalleVio.MachineMajorType RobotMajorType => EditSeq.TransferRobot.MajorType;

        /// <summary>
        /// ロボットが取扱機か否か
        /// </summary>
        private bool IsHandlingRobot => RobotMajorType.IsHandlingRobot();

        /// <summary>
        /// 搬送ロボット専用か否か
        /// </summary>
        private bool IsTransferRobotOnly => RobotMajorType.IsTransferRobot();

        /// <summary>
        /// 搬送ロボット＋ロボットアームか否か
        /// </summary>
        private bool IsTransferRobotAndArm => RobotMajorType.IsTransferRobotsArm();

        /// <summary>
        /// デフォルトコンストラクタ
        /// </summary>
        public ConfigEditCtrl()
        {
            // Must run first: every control assigned below is created here.
            InitializeComponent();

            // Replaces the designer placeholder texts with strings from the "ConfigEditCtrl"
            // resource section; numbers 39–41, 49 and 50 are read elsewhere in this class.
            caption2.Text = ResStr(10);
            caption1.Text = ResStr(11);
            label1.Text = ResStr(12);
            label18.Text = ResStr(13);
            label15.Text = ResStr(14);
            label16.Text = ResStr(15);
            caption5.Text = ResStr(16);
            lblProcessStopLinkDet.Text = ResStr(17);
            bolStopLinkEnabled.FalseText = ResStr(18);
            bolStopLinkEnabled.TrueText = ResStr(19);
            label14.Text = ResStr(20);
            label11.Text = ResStr(21);
            label12.Text = ResStr(22);
            caption4.Text = ResStr(23);
            label7.Text = ResStr(24);
            label8.Text = ResStr(25);
            label5.Text = ResStr(26);
            label6.Text = ResStr(27);
            label4.Text = ResStr(28);
            label3.Text = ResStr(29);
            label2.Text = ResStr(30);
            label10.Text = ResStr(31);
            bolEnabled.FalseText = ResStr(32);
            bolEnabled.TrueText = ResStr(33);
            label9.Text = ResStr(34);
            label17.Text = ResStr(35);
            caption3.Text = ResStr(36);
            btnCancel.Text = ResStr(37);
            btnEnd.Text = ResStr(38);
            label22.Text = ResStr(42);
            label19.Text = ResStr(43);
            bolLinkMcEnable.FalseText = ResStr(44);
            bolLinkMcEnable.TrueText = ResStr(45);
            label21.Text = ResStr(46);
            btnInterMcConfig.Text = ResStr(47);
            label20.Text = ResStr(48);
            label13.Text = ResStr(51);
            label25.Text = ResStr(52);
            label26.Text = ResStr(53);
            label23.Text = ResStr(54);
            bolRunOrder.FalseText = ResStr(55);
            bolRunOrder.TrueText = ResStr(56);
            label24.Text = ResStr(57);
        }

        /// <summary>
        /// 編集中の連携情報
        /// </summary>
        private TransferLinkInfoConfig InfoConfig => EditSeq.EditLinkInfo;

        /// <summary>
        /// ロジック
        /// </summary>
        private EditorFlow<EditSeq> EditorFlow
        {
            // A new flow is built on each access, so the lambdas read EditSeq and SelectedMcId at
            // the moment ConfigToCtl or CtlToConfig runs, not when the control was created.
            get {
                // Pairs bolEnabled and txtInfoName with the IsEnabled and InfoName properties; the
                // steps added below cover the controls that need conversion or depend on the
                // selected machine.
                var flow = new EditorFlow<EditSeq>(EditSeq) {
                    { bolEnabled, x => x.EditLinkInfo.IsEnabled },
                    { txtInfoName, x => x.EditLinkInfo.InfoName },
                };
                flow.AddConfigToCtl(() => {
                    // The toggle's true side is stop order (停止順) and its false side is specified
                    // order (指定順).
                    bolRunOrder.Value = EditSeq.EditLinkInfo.RunOrderType.IsStopOrder();
                    numPreMoveTime.SetRange(EditSeq.EditLinkInfo.MinRange);
                    numStandbyTimeout.SetRange(EditSeq.EditLinkInfo.MinRange);
                    numOutStopForecastTime.SetRange(EditSeq.EditLinkInfo.MinRange);
                    // The format "0;'';0" shows a negative value as an empty box and other values
                    // as whole numbers: -1 → "", 0 → "0", 15 → "15". Together with
                    // ToDbl(-1)/ToInt(-1) below, a blank box stands for "not set".
                    numPreMoveTime.Text = EditSeq.EditLinkInfo.PreMovementMinForStop.ToString("0;'';0");
                    numStandbyTimeout.Text = EditSeq.EditLinkInfo.StandbyTimeoutMin.ToString("0;'';0");
                    numOutStopForecastTime.Text = EditSeq.EditLinkInfo.OutStopForecastMin.ToString("0;'';0");

                    lblInterMcLinkEnable.Text = EditSeq.EditLinkInfo.InterMcLink.Enable ? ResStr(39) : ResStr(40);
                    lblInterMcLinkEnable.BackColor = EditSeq.EditLinkInfo.InterMcLink.Enable ? InterMcLinkConfigForm.EnableColor : Color.Transparent;

                    // Per-machine controls load only when a machine is selected; the indexer
                    // expects McConfigs to hold an entry for the selected id.
                    if (SelectedMcId.IsNullOrEmpty().Not()) {
                        var config = InfoConfig.McConfigs[SelectedMcId];
                        bolLinkMcEnable.Value = config.IsEnable;
                        numWaitStationNo.SetRange(InfoConfig.StationNoRange);
                        numStopStyleNo.SetRange(config.NoRange);
                        numStopTaskNo.SetRange(config.TaskNoRange);
                        numWaitStationNo.Text = config.StandbyStationNo.ToString("0;'';0");

                        var mc = EditSeq.LinkMachineryList.FirstOrDefault(x => x.McId == SelectedMcId);
                        // For a PLC machine the stop link is forced on in both the toggle and the
                        // config, and the toggle is disabled so it cannot be switched off; other
                        // machines show their stored flag.
                        bolStopLinkEnabled.Value = mc.MajorType.IsPlc() || config.ProcessStopLinkEnabled;
                        if (mc.MajorType.IsPlc()) {
                            config.ProcessStopLinkEnabled = true;
                        }
                        bolStopLinkEnabled.Enabled = mc.MajorType.IsPlc().Not();
                        // PLC machines get their own explanation text (49) in place of the usual
                        // one (17).
                        lblProcessStopLinkDet.Text = mc.MajorType.IsPlc() ? ResStr(49) : ResStr(17);
                        numStopStationNo.Text = config.ProcessStopStationNo.ToString("0;'';0");
                        numStopStyleNo.Text = config.ProcessStopExecStyleNo.ToString("0;'';0");
                        numStopTaskNo.Text = config.ProcessStopExecTaskNo.ToString("0;'';0");


                    }

                    // Redraws so panel visibility follows the values just loaded, for example the
                    // stop-config panel after ProcessStopLinkEnabled is read.
                    Draw();
                });
                flow.AddCtlToConfig(() => {
                    // Writes the run order type back from the toggle, the reverse of the
                    // IsStopOrder mapping above.
                    EditSeq.EditLinkInfo.RunOrderType = bolRunOrder.Value.FromBool();
                    // Blank or unparsable text becomes -1; CheckConfig reports the station, style
                    // and task numbers that are below zero.
                    EditSeq.EditLinkInfo.PreMovementMinForStop = numPreMoveTime.Text.ToDbl(-1);
                    EditSeq.EditLinkInfo.StandbyTimeoutMin = numStandbyTimeout.Text.ToDbl(-1);
                    EditSeq.EditLinkInfo.OutStopForecastMin = numOutStopForecastTime.Text.ToDbl(-1);
                    // Only the selected machine's entry is written back; entries for other
                    // machines keep their stored values.
                    if (SelectedMcId.IsNullOrEmpty().Not()) {
                        var config = InfoConfig.McConfigs[SelectedMcId];
                        config.IsEnable = bolLinkMcEnable.Value;
                        config.StandbyStationNo = numWaitStationNo.Text.ToInt(-1);
                        config.ProcessStopLinkEnabled = bolStopLinkEnabled.Value;
                        config.ProcessStopStationNo = numStopStationNo.Text.ToInt(-1);
                        config.ProcessStopExecStyleNo = numStopStyleNo.Text.ToInt(-1);
                        config.ProcessStopExecTaskNo = numStopTaskNo.Text.ToInt(-1);
                    }

                });
                // Rebuilds the run-order grid. Row 0 is a header row because the grid's column
                // headers are hidden, and one row follows for each id in RunOrderMcIdList: 3 ids
                // give RowCount 4.
                flow.AddConfigToCtl(() => {
                    var ctl = dgvRunOrderSetting;
                    ctl.RowCount = 1 + EditSeq.EditLinkInfo.RunOrderMcIdList.Count;
                    // Runs only for row 0. Its up and down button cells become text cells so the
                    // header shows no arrows, and the up cell spans two columns to cover the down
                    // column. The row takes the column-header style and is frozen so it stays in
                    // view when scrolling.
                    foreach(var rowNo in 1.Times()) {
                        ctl[clmUp.Index, rowNo] = new DataGridViewTextBoxExCell();
                        ctl[clmDown.Index, rowNo] = new DataGridViewTextBoxExCell();
                        ctl[clmNo.Index, rowNo].AsText().Value = "No";
                        ctl[clmMachinery.Index, rowNo].Value = ResStr(50);
                        ctl[clmUp.Index, rowNo].SetSpan(2, 1);
                        ctl.Rows[rowNo].DefaultCellStyle = ctl.ColumnHeadersDefaultCellStyle.Clone();
                        ctl.Rows[rowNo].Frozen = true;
                    }
                    // Pairs the rows after the header with the ids in order. The number shown is
                    // the row index, so the first machine reads 1. Tag keeps the id that the
                    // CellClick handler uses, and an id with no matching machinery gets an empty
                    // name.
                    foreach (var (row, mcId) in (ctl.Rows.ToList().Skip(1), EditSeq.EditLinkInfo.RunOrderMcIdList)) {
                        row.Tag = mcId;
                        row.Cell(clmNo).Value = row.Index;
                        row.Cell(clmMachinery).Value = EditSeq.LinkMachineryList.Find(x => x.McId == mcId)?.Name ?? "";
                        row.Cell(clmUp).AsButtonEx().Image = Resources.UpArrow20.Invert();
                        row.Cell(clmDown).AsButtonEx().Image = Resources.DownArrow20.Invert();
                    }

                });
                // The caller runs the returned flow at once; nothing keeps it.
                return flow;
            }
        }

        /// <summary>
        /// 初期化中フラグ
        /// </summary>
        public bool Initializing { get; set; }

        /// <summary>
        /// 画面表示時処理
        /// </summary>
        /// <param name="sender">イベントを送信したオブジェクト</param>
        /// <param name="e">イベントのデータ</param>
        private void ConfigEditCtrl_Load(object sender, EventArgs e)
        {
            // Raised while the rows are filled and the selection is cleared, SelectionChanged must
            // return early, so the flag stays set until loading ends.
            Initializing = true;

            lblTransferRobot.Text = EditSeq.TransferRobot.Name;

            // Sets the row count first and then fills each row; the machine id goes into Tag, and
            // the selection handler and DrawInner read it back from there.
            dgvMcList.RowCount = EditSeq.LinkMachineryList.Count;
            for (var i = 0; i < EditSeq.LinkMachineryList.Count; i++) {
                var mc = EditSeq.LinkMachineryList[i];
                var row = dgvMcList.Rows[i];
                row.Cells[0].Value = mc.Name;
                row.Tag = mc.McId;
            }

            // Opens with no machine chosen, so the warning panel shows in place of the per-machine
            // settings.
            dgvMcList.ClearSelection();
            SelectedMcId = "";

            // Loads the configuration into all controls for the first time.
            editor.Update(false);

            Initializing = false;
        }

        /// <summary>
        /// 広い表示領域を使用するか
        /// </summary>
        /// <see cref="NavigationBase.IsLargeArea"/>
        public override bool IsLargeArea => true;

        /// <summary>
        /// 次へボタンを使用するか
        /// </summary>
        public override bool CanUseNextButton => false;

        /// <summary>
        /// キャンセルボタンクリックイベントハンドラ
        /// </summary>
        /// <param name="sender">送信元オブジェクト</param>
        /// <param name="e">イベント引数</param>
        private void btnCancel_Click(object sender, EventArgs e) => Seq.EditCancel(EditSeq.IsNew);

        /// <summary>
        /// 終了ボタンクリックイベントハンドラ
        /// </summary>
        /// <param name="sender">送信元オブジェクト</param>
        /// <param name="e">イベント引数</param>
        private void btnEnd_Click(object sender, EventArgs e)
        {
            // All errors appear in one box, each formatted with ResStr(2) and joined by newlines.
            // Finishing also needs the user to confirm.
            var errs = CheckConfig();
            if (errs.Any()) {
                ViewerPluginBase.Program.ShowErrMsgBox(ResStr(1).FormatStr(
                    errs.Select(x => string.Format(ResStr(2), x)).JoinStr("\n")), MsgBoxButtons.Ok);
                return;
            }
            if (MsgBox.Show(ResStr(3), ResStr(4), MsgBoxButtons.OkCancel).IsNotOk()) {
                return;
            }
            Seq.EditEnd();
        }

        /// <summary>
        /// 画面表示値の確認
        /// </summary>
        /// <returns></returns>
        private List<string> CheckConfig()
        {
            // Checks the stored configuration, not the controls, so it relies on the values
            // already written back through CtlToConfig.
            var errList = new List<string>();
            if (InfoConfig.InfoName.IsNullOrWhiteSpace()) {
                errList.Add(ResStr(5));
            }
            foreach (var (id, config) in InfoConfig.McConfigs) {
                // The display name comes from Seq.Mcs, not from LinkMachineryList.
                var mcName = Seq.Mcs.FirstOrDefault(x => x.McId == id).Name;
                // Which numbers are required depends on the robot type. A transfer robot with or
                // without an arm needs the standby and stop station numbers. A robot with an arm
                // or a handling robot needs the style number. A transfer robot alone needs the
                // task number. For example, a transfer-only robot with the stop link on and
                // station -1 and task -1 gets two errors for that machine.
                if (IsTransferRobotAndArm || IsTransferRobotOnly) {
                    if (config.StandbyStationNo < 0) {
                        errList.Add(ResStr(6).FormatStr(mcName));
                    }
                }

                // The stop-time numbers are checked only where the stop link is enabled for that
                // machine.
                if (config.ProcessStopLinkEnabled) {
                    if (IsTransferRobotAndArm || IsTransferRobotOnly) {
                        if (config.ProcessStopStationNo < 0) {
                            errList.Add(ResStr(7).FormatStr(mcName));
                        }
                    }
                    if (IsTransferRobotAndArm || IsHandlingRobot) {
                        if (config.ProcessStopExecStyleNo < 0) {
                            errList.Add(ResStr(8).FormatStr(mcName));
                        }
                    }
                    if (IsTransferRobotOnly) {
                        if (config.ProcessStopExecTaskNo < 0) {
                            errList.Add(ResStr(41).FormatStr(mcName));
                        }
                    }
                }

            }

            return errList;
        }

        /// <summary>
        /// 描画処理
        /// </summary>
        /// <see cref="NavigationBase.DrawInner"/>
        protected override void DrawInner()
        {
            // The label shows the list joined with " , " and may cut it off with an ellipsis, so
            // the tooltip carries the full list.
            lblErrAddress.Text = EditSeq.EditLinkInfo.NotificationAddressList.JoinStr(" , ");
            toolTip.SetToolTip(lblErrAddress, EditSeq.EditLinkInfo.NotificationAddressList.JoinStr(","));

            // The warning panel and the per-machine panel are never shown together.
            pnlMcConfigWarning.Visible = SelectedMcId.IsNullOrEmpty();
            pnlMcConfig.Visible = SelectedMcId.IsNullOrEmpty().Not();

            if (SelectedMcId.IsNullOrEmpty().Not()) {
                var config = InfoConfig.McConfigs[SelectedMcId];
                // Updated only while a machine is selected; otherwise pnlMcConfig, which holds it,
                // is hidden anyway.
                pnlStopConfig.Visible = config.ProcessStopLinkEnabled;
            }
            // These rules match CheckConfig. A handling robot hides the timing and station rows,
            // the standby and forecast rows also need stop order, and the style row and task row
            // swap depending on whether the robot is a transfer robot alone.
            pnlRunOrderSetting.Visible = EditSeq.EditLinkInfo.RunOrderType.IsSpecifiedOrder();
            pnlPreMoveTime.Visible = IsHandlingRobot.Not();
            pnlStandbyTimeout.Visible = IsHandlingRobot.Not() && EditSeq.EditLinkInfo.RunOrderType.IsStopOrder();
            pnlOutStopForecastTime.Visible = IsHandlingRobot.Not() && EditSeq.EditLinkInfo.RunOrderType.IsStopOrder();
            pnlWaitStationNo.Visible = IsHandlingRobot.Not();
            pnlStopStationNo.Visible = IsHandlingRobot.Not();
            lpStopStyleNo.Visible = IsTransferRobotOnly.Not();
            lpStopTaskNo.Visible = IsTransferRobotOnly;

            // Colours each machine whose link is enabled and puts back the row's default colours
            // for the others; a machine with no config entry counts as disabled.
            foreach (var row in dgvMcList.Rows.ToList()) {
                var cell = row.Cells[0];
                var mcId = row.TagOrDefault<string>();
                if (mcId.IsNullOrEmpty().Not()) {
                    var config = InfoConfig.McConfigs.ValueOrDefault(mcId);
                    var linkEnable = config?.IsEnable ?? false;
                    if (linkEnable) {
                        cell.Style.BackColor = LinkMcEnableColor;
                        cell.Style.ForeColor = LinkMcEnableColor.BackToFore();
                    }
                    else {
                        cell.Style.BackColor = row.DefaultCellStyle.BackColor;
                        cell.Style.ForeColor = row.DefaultCellStyle.ForeColor;
                    }
                }
            }
        }

        /// <summary>
        /// 選択中の設備
        /// </summary>
        private string SelectedMcId { get; set; } = "";

        /// <summary>
        /// 選択が変わった際の処理
        /// </summary>
        /// <param name="sender">送信元オブジェクト</param>
        /// <param name="e">イベント引数</param>
        private void dgvMcList_SelectionChanged(object sender, EventArgs e)
        {
            // Ignores selection changes caused by Load filling and clearing the grid.
            if (Initializing) {
                return;
            }
            // The finally block redraws even when the handler returns early, so the panels follow
            // an empty selection too.
            try {
                if (dgvMcList.SelectedRows.Count <= 0) {
                    SelectedMcId = "";
                    return;
                }
                var row = dgvMcList.SelectedRows[0];

                var mcId = row.TagOrDefault<string>();
                // A row with no id in Tag counts as no selection.
                if (row.Index < 0 || mcId.IsNullOrEmpty()) {
                    SelectedMcId = "";
                    return;
                }
                SelectedMcId = mcId;
                // Reloads the controls so the per-machine fields show the newly selected machine's
                // entry.
                editor.Update(false);

            }
            finally {
                Draw();
            }
        }

        /// <summary>
        /// エディター:構成変更通知を受けて画面に反映する際に呼ばれます。
        /// </summary>
        /// <param name="sender">送信元オブジェクト。</param>
        /// <param name="e">イベントデータ。</param>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // The flow's first step already calls Draw; this one redraws again after the run-order
            // grid step has run.
            EditorFlow.ConfigToCtl();
            Draw();
        }

        /// <summary>
        /// エディター:構成の変更を構成に反映する際に呼ばれます。
        /// </summary>
        /// <param name="sender">送信元オブジェクト。</param>
        /// <param name="e">イベントデータ。</param>
        private void editor_CtlToConfig(object sender, EventArgs e) => EditorFlow.CtlToConfig();

        /// <summary>
        /// エディター:入力値チェック。
        /// </summary>
        /// <param name="sender">送信元オブジェクト。</param>
        /// <param name="e">イベントデータ。</param>
        private void editor_Validate(object sender, EventArgs e) => InfoConfig.Validate();

        /// <summary>
        /// 変更イベントハンドラ
        /// </summary>
        /// <param name="sender">送信元オブジェクト</param>
        /// <param name="e">イベント引数</param>
        private void ctrl_Change(object sender, EventArgs e) => editor.Update();

        /// <summary>
        /// 連絡先編集ボタンクリック時
        /// </summary>
        /// <param name="sender">送信元オブジェクト。</param>
        /// <param name="e">イベントデータ。</param>
        private void btnEditAddress_Click(object sender, EventArgs e)
        {
            // Opens a list editor seeded with the current addresses, and its validator accepts
            // every entry; a null result leaves the list unchanged.
            var result = InputDataGridViewForm<string>.Show(
                this, ResStr(9), EditSeq.EditLinkInfo.NotificationAddressList, x => true);
            if (result != null) {
                EditSeq.EditLinkInfo.NotificationAddressList = result;
            }
            // Refreshes the controls so the address label and tooltip show the result.
            editor.Update(false);
        }

        /// <summary>
        /// 表示文字列取得関数
        /// </summary>
        /// <param name="no">文字列番号</param>
        /// <returns>表示文字列</returns>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ConfigEditCtrl", no);

        /// <summary>
        /// 有効時の色
        /// </summary>
        public static Color LinkMcEnableColor { get; } = Color.DarkSlateGray;

        /// <summary>
        /// Edits the link between machines in a modal form over EditSeq, then reloads so
        /// lblInterMcLinkEnable shows the current Enable state and colour.
        /// </summary>
        private void btnInterMcConfig_Click(object sender, EventArgs e)
        {
            new InterMcLinkConfigForm(EditSeq).ShowDialogAndDispose().IfNotOkThenCancel();
            editor.Update(false);
        }

        /// <summary>
        /// Moves a machine one place in the run order when its up or down arrow cell is clicked.
        /// </summary>
        private void dgvRunOrderSetting_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Negative row indexes are skipped.
            if (e.RowIndex < 0) {
                return;
            }

            // Up maps to -1 and down to +1; the other columns give the default, which the check
            // below treats as no move.
            var offset = e.ColumnIndex.Switch()
                .Case(clmUp.Index, -1)
                .Case(clmDown.Index, 1)
                .Default();

            if (0 == offset) {
                return;
            }
            var ctl = dgvRunOrderSetting;
            var mcId = ctl.Rows[e.RowIndex].TagOrDefault<string>();
            // The order changes in the configuration, not in the grid; the reload after it
            // rebuilds every row from RunOrderMcIdList.
            EditSeq.EditLinkInfo.MoveRunOrder(mcId, offset);
            editor.Update(false);

            // The rows are new after the reload, so the moved machine is found again by its Tag.
            // For example, pressing up on the second machine moves it to row 1, which is then
            // scrolled into view and selected.
            var moveRow = ctl.Rows.ToList().FirstOrDefault(x => x.TagOrDefault<string>() == mcId);
            if (null == moveRow) {
                return;
            }
            ctl.ScrollAt(moveRow);
            moveRow.Selected = true;
        }
    }
}
