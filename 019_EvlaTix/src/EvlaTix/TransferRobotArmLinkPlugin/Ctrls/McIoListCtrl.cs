/*
 * Shows and edits a configuration's signal list as a grid, mapping each signal to one row and
 * writing grid edits back into the same signal objects. Init stores the sequence, machine info and
 * I/O configuration, builds a two-row header and fills the rows through the editor, whose
 * ConfigToCtl and CtlToConfig events run the Flow mappings. Cell events push edits through
 * editor.Update. They clear a passed test result when a signal's operation changes, and they raise
 * SignalChanged when its identity text changes. Initializing and editor.Updating guard the
 * handlers so that refreshes the control makes itself do not trigger further edits. The Add,
 * Delete and Run actions go through Seq and Io and then refill the grid.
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
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;

namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls;


/// <summary>I/O一覧のコントロール</summary>
internal partial class McIoListCtrl : UserControl
{

    /// <summary>シグナルが変更されたときのイベント</summary>
    public event EventHandler<string> SignalChanged = (_, _) => { };


    /// <summary>設定</summary>
    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    private InterMcLinkConfigEditSeq Seq { get; set; } = null!;


    /// <summary>挙動設定</summary>
    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    private TransferRobotMcIoConfigBase Io { get; set; } = null!;


    /// <summary>設備情報</summary>
    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    private MachineInfo McInfo { get; set; } = new();


    /// <summary>初期化中か</summary>
    private bool Initializing { get; set; } = false;


    /// <summary>選択行のアイテム</summary>
    private DgvItem SelectedItem
    {
        get
        {
            // Takes the first selected cell and reads its row tag. With no selection, or on a
            // header row that carries no DgvItem, it returns an item with an empty SigId, so
            // callers test IsEmpty instead of null.
            var cell = dgv.SelectedCells.ToList().FirstOrDefault();
            if (cell == null) return new DgvItem("", new TransferRobotSignalBase());
            return dgv.Rows[cell.RowIndex].TagOrDefault<DgvItem>() ?? new DgvItem("", new TransferRobotSignalBase());
        }
    }



    /// <summary>コンストラクタ</summary>
    public McIoListCtrl()
    {
        // The designer still gets the laid-out controls; only the runtime setup below, such as
        // resource texts and the commit hook, is skipped in design mode.
        InitializeComponent();
        if (Program.IsDesignMode) return;

        Gui.Init(this);
        this.RefreshTabIndex();

        btnDel.Text = ResStr(19);
        btnAdd.Text = ResStr(20);
        clmRun.Text = ResStr(21);

        // Commits each pending edit at once, so a combo box choice raises CellValueChanged as soon
        // as it is picked rather than only when the cell is left.
        dgv.CurrentCellDirtyStateChanged += (_, _) =>
        {
            //編集状態の変更を通知
            if (!dgv.IsCurrentCellDirty) return;
            dgv.CommitEdit(DataGridViewDataErrorContexts.Commit);
        };
        dgv.EditMode = DataGridViewEditMode.EditOnEnter;

    }



    /// <summary>初期化</summary>
    public void Init(InterMcLinkConfigEditSeq seq, MachineInfo mcInfo, TransferRobotMcIoConfigBase io)
    {
        try
        {
            // The flag stays set through DgvInit and the first fill, so the cell and selection
            // events these raise are ignored; the finally block resets it even if filling throws.
            Initializing = true;

            Seq = seq;
            McInfo = mcInfo;
            Io = io;
            DgvInit();
            // The first fill of the rows from the I/O configuration that was just stored.
            editor.Update(false);
        }
        finally
        {
            Initializing = false;
        }

    }



    /// <summary>DGVの初期化</summary>
    private void DgvInit()
    {
        // The built-in header is hidden, and rows 0 and 1 act as a two-line header instead.
        // SetSpan(1, 2) joins one column over both rows. SetSpan(3, 1) joins ReadVal, Result and
        // Run in row 0, and row 1 labels them separately.
        dgv.ColumnHeadersVisible = false;
        dgv.RowCount = 2;

        dgv.InitColumnHeader(2);
        dgv[clmName, 0].SetSpan(1, 2, ContentAlignment.MiddleCenter).Value = ResStr(1);
        dgv[clmDir, 0].SetSpan(1, 2, ContentAlignment.MiddleCenter).Value = ResStr(2);
        dgv[clmReadTrig, 0].SetSpan(1, 2, ContentAlignment.MiddleCenter).Value = ResStr(3);
        dgv[clmWriteVal, 0].SetSpan(1, 2, ContentAlignment.MiddleCenter).Value = ResStr(4);
        dgv[clmReadVal, 0].SetSpan(3, 1, ContentAlignment.MiddleCenter).Value = ResStr(5);
        dgv[clmReadVal, 1].Value = ResStr(6);
        dgv[clmResult, 1].Value = ResStr(7);
        dgv[clmRun, 1].Value = "";

        dgv[clmRobotIoType, 0].SetSpan(1, 2, ContentAlignment.MiddleCenter).Value = ResStr(8);
        dgv[clmRobotIoNo, 0].SetSpan(1, 2, ContentAlignment.MiddleCenter).Value = ResStr(9);
        dgv[clmPlcAddr, 0].SetSpan(1, 2, ContentAlignment.MiddleCenter).Value = ResStr(10);
        dgv[clmPlcBit, 0].SetSpan(1, 2, ContentAlignment.MiddleCenter).Value = ResStr(11);
        dgv[clmSioSig, 0].SetSpan(1, 2, ContentAlignment.MiddleCenter).Value = ResStr(12);
    }



    /// <summary>フォームフロー</summary>
    private EditorFlow<TransferRobotMcIoConfigBase> Flow =>
        new EditorFlow<TransferRobotMcIoConfigBase>(Io)
            .AddConfigToCtl(() =>
            {

                //     == 挙動の基本設定を表示 ==
                clmRobotIoType.Visible = Io is TransferRobotMcRobotIoConfig;
                // Only the address columns that match the configuration's subtype are shown. For
                // example, a PLC configuration shows PlcAddr and PlcBit and hides the robot and
                // SIO columns.
                clmRobotIoNo.Visible = Io is TransferRobotMcRobotIoConfig;
                clmPlcAddr.Visible = Io is TransferRobotMcPlcIoConfig;
                clmPlcBit.Visible = Io is TransferRobotMcPlcIoConfig;
                clmSioSig.Visible = Io is TransferRobotMcSioIoConfig;

                // GetSignals yields id-to-signal pairs, and each pair is wrapped so that its row
                // can carry both the id and the signal.
                var sigList = Io.GetSignals().ToList(x => new DgvItem(x.Key, x.Value));
                // Rows are filled after the two header rows. The tag these rows carry is what
                // SelectedItem and CtlToConfig later read back.
                dgv.RefreshRows(sigList, 2, (row, item) =>
                {
                    var sig = item.Signal;
                    // Clears any row style left from an earlier fill before the per-cell styles
                    // are applied.
                    row.DefaultCellStyle = null;

                    row.Cell(clmName).AsText().Value = sig.Name;
                    SetCellStyle(row.Cell(clmName), false, false);

                    row.Cell(clmDir).AsCombo().Items.Set(TransRobotSigDirTypeMixIn.GetAll(),
                        x => x.Name());
                    row.Cell(clmDir).AsCombo().SelectItem(sig.SigDir);
                    SetCellStyle(row.Cell(clmDir), false, false);

                    if (sig is TransferRobotSignalForRobot robotSig)
                    {
                        row.Cell(clmRobotIoType).AsCombo().Items.Set(TransferRobotIoTypeMixIn.GetAll(),
                            x => x.Name());
                        row.Cell(clmRobotIoType).AsCombo().SelectItem(robotSig.RobotIoType);
                        SetCellStyle(row.Cell(clmRobotIoType), false, false);

                        row.Cell(clmRobotIoNo).AsNumeric().SetRange(robotSig.RobotIoNoRange);
                        row.Cell(clmRobotIoNo).AsNumeric().Value = robotSig.RobotIoNo;
                        SetCellStyle(row.Cell(clmRobotIoNo), false, false);
                    }
                    else if (sig is TransferRobotSignalForPlc plcSig)
                    {
                        row.Cell(clmPlcAddr).AsText().Value = plcSig.PlcAddr;
                        SetCellStyle(row.Cell(clmPlcAddr), false, false);

                        row.Cell(clmPlcBit).AsNumeric().SetRange(plcSig.PlcBitRange);
                        row.Cell(clmPlcBit).AsNumeric().Value = plcSig.PlcBit;
                        SetCellStyle(row.Cell(clmPlcBit), false, false);
                    }
                    else if (sig is TransferRobotSignalForSio sioSig)
                    {
                        row.Cell(clmSioSig).AsCombo().Items.Set(sioSig.SelectableSigNos,
                            (x) => TransRobotSioSigTypeMixIn.Name(sioSig.SelectableSigType, x));
                        row.Cell(clmSioSig).AsCombo().SelectItem(sioSig.SioSigNo);
                        SetCellStyle(row.Cell(clmSioSig), false, false);
                    }
                    else
                    {
                        // Only the robot, PLC and SIO signal subtypes are handled; any other
                        // subtype stops the fill.
                        throw new Exception("sig");
                    }

                    // The direction decides which cells are usable. For a Write signal, ReadTrig
                    // and ReadVal are disabled and WriteVal stays editable; for a Read signal, it
                    // is the other way round. ReadVal is always read-only.
                    SetCellStyle(row.Cell(clmReadTrig), false, sig.SigDir != TransferRobotSigDirType.Read);
                    row.Cell(clmReadTrig).AsCombo().Items.Set(TransferRobotTrigTypeMixIn.GetAll(),
                        x => x.Name());
                    row.Cell(clmReadTrig).AsCombo().SelectItem(sig.ReadTrig);

                    SetCellStyle(row.Cell(clmWriteVal), false, sig.SigDir != TransferRobotSigDirType.Write);
                    // The write value combo offers only the values in the signal's WriteValRange.
                    row.Cell(clmWriteVal).AsCombo().Items.Set(sig.WriteValRange.GetValues(),
                        x => x.ToString());
                    row.Cell(clmWriteVal).AsCombo().SelectItem(sig.WriteVal);

                    SetCellStyle(row.Cell(clmReadVal), true, sig.SigDir != TransferRobotSigDirType.Read);
                    row.Cell(clmReadVal).AsText().Value = sig.ReadVal;

                    // The result shows the text and colour for OK (green) or not OK (orange-red)
                    // from the stored test flag.
                    row.Cell(clmResult).AsText().Value = sig.TestOk ? ResStr(13) : ResStr(14);
                    row.Cell(clmResult).Style.BackColor = sig.TestOk ? System.Drawing.Color.Green : System.Drawing.Color.OrangeRed;
                    row.Cell(clmResult).ReadOnly = true;
                });
                dgv.ResizeAutoHeight();

                // Delete is enabled only while a signal row is selected.
                btnDel.Enabled = SelectedItem.IsEmpty.Not();
            })
            .AddCtlToConfig(() =>
            {
                // Only tagged rows are signal rows, so the two header rows are skipped.
                foreach (var row in dgv.Rows.ToList().Where(x => x.TagOrDefault<DgvItem>() != null).ToList())
                {
                    var sig = row.TagOrDefault<DgvItem>()!.Signal;

                    sig.Name = row.Cell(clmName).Value?.ToString() ?? "";
                    sig.SigDir = row.Cell(clmDir).AsCombo().SelectedItem<TransferRobotSigDirType>();

                    if (sig is TransferRobotSignalForRobot robotSig)
                    {
                        robotSig.RobotIoType = row.Cell(clmRobotIoType).AsCombo().SelectedItem<TransferRobotIoType>();
                        // An empty numeric cell is read as 0.
                        robotSig.RobotIoNo = row.Cell(clmRobotIoNo).AsNumeric().GetValue(0);
                    }
                    else if (sig is TransferRobotSignalForPlc plcSig)
                    {
                        plcSig.PlcAddr = row.Cell(clmPlcAddr).AsText().GetValue<string>(null)!;
                        plcSig.PlcBit = row.Cell(clmPlcBit).AsNumeric().GetValue(0);
                    }
                    else if (sig is TransferRobotSignalForSio sioSig)
                    {
                        // The grid picks only the signal number; the type is copied from the type
                        // the signal allows.
                        sioSig.SioSigType = sioSig.SelectableSigType;
                        sioSig.SioSigNo = row.Cell(clmSioSig).AsCombo().SelectedItem<int>();
                    }
                    else
                    {
                        throw new Exception("sig");
                    }

                    // All columns are written back, disabled ones included, so values in disabled
                    // cells stay in the signal.
                    sig.ReadTrig = row.Cell(clmReadTrig).AsCombo().SelectedItem<TransferRobotSigTrigType>();
                    sig.WriteVal = row.Cell(clmWriteVal).AsCombo().SelectedItem<int>();
                    sig.ReadVal = row.Cell(clmReadVal).AsText().GetValue<string>(null)!;
                }
            });




    /// <summary>設定→コントロール</summary>
    private void editor_ConfigToCtl(object sender, EventArgs e)
    {
        // Flow builds a new EditorFlow on each access, so it always uses the Io set by the latest
        // Init.
        Flow.ConfigToCtl();
    }

    /// <summary>コントロール→設定</summary>
    private void editor_CtlToConfig(object sender, EventArgs e)
    {
        Flow.CtlToConfig();
    }

    /// <summary>バリデート</summary>
    private void editor_Validate(object sender, EventArgs e)
    {
        // Validation is delegated entirely to the I/O configuration.
        Io.Validate();
    }



    /// <summary>セルの検証前</summary>
    private void dgv_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
    {
        // Only edits to the name column of a selected signal row are checked, and not while the
        // control is filling the grid itself.
        if (Initializing || editor.Updating) return;
        if (e.RowIndex < 0) return;
        if (e.ColumnIndex != clmName.Index) return;
        if (SelectedItem.IsEmpty) return;

        // FormattedValue is the text being entered, before it is committed; an empty name is not
        // checked here.
        var newName = e.FormattedValue as string ?? "";
        if (newName.IsNullOrEmpty()) return;

        // CheckSigName returning true means the name conflicts with another signal. The error is
        // then shown, and setting Cancel keeps the edit in the cell.
        if (Seq.CheckSigName(McInfo.McId, SelectedItem.SigId, newName).Not()) return;
        MsgBox.Show(ResStr(15), Program.Name, MsgBoxButtons.OK, MessageBoxIcon.Error);
        e.Cancel = true;
    }


    /// <summary>セル変更後の変更事項を処理</summary>
    private void CellValueChangeProc()
    {
        //すでにちょくせつセルの内容を変更しているので、 編集するとDgv側から編集される
        var oldId = SelectedItem.Signal.GetCheckStr(true);
        // The identity text (true) and operation text (false) are taken before and after Update
        // writes the grid into the signal, and the two versions are compared. Grid edits are
        // already in the cells, so Update is what moves them into the signal.
        var oldOpe = SelectedItem.Signal.GetCheckStr(false);

        editor.Update();

        var newId = SelectedItem.Signal.GetCheckStr(true);
        var newOpe = SelectedItem.Signal.GetCheckStr(false);

        var newIdChanged = oldId != newId;
        // Only a signal that had passed its test is reset. Its result is cleared and the grid is
        // refilled so the Result cell shows the not-OK state.
        if (oldOpe != newOpe && SelectedItem.Signal.TestOk)
        {
            //動作変更時はテストOKを解除して、コントロールを再描画。
            SelectedItem.Signal.ClearTestResult();
            editor.Update(false);
        }

        if (newIdChanged)
        {
            // SignalChanged carries the id of the signal whose identity text changed.
            SignalChanged.Invoke(this, SelectedItem.SigId);
        }
    }


    /// <summary>セル検証後</summary>
    private void dgv_CellValidated(object sender, DataGridViewCellEventArgs e)
    {
        // Applies the same guards as dgv_CellValueChanged. Both handlers run the shared change
        // step for the reasons noted there.
        if (Initializing || editor.Updating) return;
        if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
        CellValueChangeProc();
    }

    /// <summary>セル変更後</summary>
    private void dgv_CellValueChanged(object sender, DataGridViewCellEventArgs e)
    {
        if (Initializing || editor.Updating) return;
        if (e.RowIndex < 0 || e.ColumnIndex < 0) return;

        //IDが変更された場合、こちらからもIDを編集する事になり、
        //その場合は編集した事が査収 セルを抜けた後にまた
        //この処理が走ることになり 変更されたIDに関連するが無くなる。
        //なので、Validated
        //※但しVlidatedだと 動作変更したセルを脱するとDgv側で編集して
        //編集結果で各設定を書き換えてしまうので、Changedのままの必要がある。
        CellValueChangeProc();
    }



    /// <summary>行選択が変わった</summary>
    private void dgv_SelectionChanged(object sender, EventArgs e)
    {
        if (Initializing || editor.Updating) return;
        // Runs the editor update on each selection change, so the delete button state, set in the
        // config-to-control step, can follow the new row.
        editor.Update();
    }



    /// <summary>追加ボタンが押された</summary>
    private void btnAdd_Click(object sender, EventArgs e)
    {
        // Seq supplies the id for the new signal. After the refill, the current cell moves to the
        // first cell of the last row.
        var sigId = Seq.NewSignalId();
        Io.AddSignal(sigId);

        editor.Update(false);
        dgv.CurrentCell = dgv.Rows.ToList().LastOrDefault()?.Cells.ToList().FirstOrDefault();
    }



    /// <summary>削除ボタンが押された</summary>
    private void btnDel_Click(object sender, EventArgs e)
    {
        // If the signal is used by an operation, a warning text is appended and the icon becomes a
        // warning. Cancel stops the handler before anything is deleted.
        var usedSigId = Seq.InterMcLinkEdit.UsedSigIds.Contains(SelectedItem.SigId);

        var msg = ResStr(16).FormatStr(SelectedItem.Name);
        if (usedSigId) msg += ResStr(17);

        MsgBox.Show(msg, Program.Name,
                    MsgBoxButtons.OKCancel,
                    (usedSigId ? MessageBoxIcon.Warning : MessageBoxIcon.Question))
                .IfNotOkThenCancel();

        //削除するシグナルを使用している動作を削除
        Seq.InterMcLinkEdit.DeleteOperationUsingSigIds(new List<string> { SelectedItem.SigId });

        // Operations that use the signal are removed first, then the signal itself. SignalChanged
        // is raised with an empty id because the deleted signal no longer exists.
        Io.RemoveSignal(SelectedItem.SigId);
        editor.Update(false);
        SignalChanged.Invoke(this, "");
    }



    /// <summary>セルのスタイルを設定</summary>
    private void SetCellStyle(DataGridViewCell cell, bool readOnly, bool disable)
    {
        // The Tag holds the disabled flag that dgv_CellPainting reads. Disabled cells become
        // read-only on a dim grey background; editable cells get black on white; read-only cells
        // keep the grid defaults.
        cell.Tag = disable;
        cell.ReadOnly = readOnly | disable;
        cell.Style.BackColor = dgv.DefaultCellStyle.BackColor;
        cell.Style.ForeColor = dgv.DefaultCellStyle.ForeColor;
        if (disable)
        {
            //表示はされるが編集はされない状態
            cell.Style.BackColor = System.Drawing.Color.DimGray;
            return;
        }

        if (readOnly.Not())
        {
            cell.Style.ForeColor = System.Drawing.Color.Black;
            cell.Style.BackColor = System.Drawing.Color.White;
            return;
        }
    }


    /// <summary>セル選択不能時はセル１フレームを描写しない</summary>
    private void dgv_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
    {
        if (e.RowIndex < 0 || e.ColumnIndex < 0) return;

        // Only cells tagged true by SetCellStyle are painted here. Their background, border and
        // selection background are drawn, while the content and focus parts are left out.
        if ((dgv[e.ColumnIndex, e.RowIndex].Tag as bool?) != true) return;

        e.Paint(e.ClipBounds,
            DataGridViewPaintParts.Background |
            DataGridViewPaintParts.Border |
            DataGridViewPaintParts.SelectionBackground);
        e.Handled = true;
    }


    /// <summary>セルのクリック</summary>
    private void dgv_CellContentClick(object sender, DataGridViewCellEventArgs e)
    {
        if (e.RowIndex < 0) return;
        if (e.ColumnIndex != clmRun.Index) return;

        // The grid is first written into the signal, so the test uses the values currently shown.
        if (SelectedItem.IsEmpty) return;
        editor.Update();

        var sigInfo = Io.GetSignals().ValueOrDefault(SelectedItem.SigId);

        // The test runs only after validation; its errors are reported through Skin.ExceptionMsg.
        // The final refill then shows the test result.
        CheckValidate(SelectedItem.SigId);
        Skin.ExceptionMsg(() => Seq.RunMcIoTest(SelectedItem.SigId, McInfo, sigInfo));
        editor.Update(false);
    }



    /// <summary>
    /// Validation runs in this order: the signal's own check, then a duplicate check, then the
    /// configuration check, then for PLC signals an address check. For example, if another signal
    /// has the same operation text, ResStr(18) is raised before the configuration is checked.
    /// </summary>
    private void CheckValidate(string sigId)
    {
        var sigDic = Io.GetSignals();
        var sigInfo = sigDic.ValueOrDefault(sigId);

        // Every signal except the one being validated, used as the comparison set for the
        // duplicate check.
        var notEditSigs = sigDic.Where(x => x.Key != sigId).ToList();
        sigDic.ValueOrDefault(sigId).CheckValidate();

        var sigIdTxt = sigInfo.GetCheckStr(false);
        if (notEditSigs.ToList(x => x.Value.GetCheckStr(false)).Contains(sigIdTxt) == true)
        {
            Program.ThrowException(ResStr(18));
        }

        Io.CheckValidate();
        // For PLC signals, the allowed address range depends on the machine's NcIsFanuc flag.
        if (sigInfo is TransferRobotSignalForPlc plcSig)
        {
            // plcIoはPLCメモリアドレスに依存するため、接続相手による値の範囲制限
            plcSig.CheckAddr(McInfo.NcIsFanuc);
        }
    }



    /// <summary>リソース文字列の取得</summary>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get("McIoListCtrl", no);



    /// <summary>DGVの行アイテム</summary>
    private record DgvItem(string SigId, TransferRobotSignalBase Signal)
    {
        /// <summary>空か</summary>
        public bool IsEmpty => SigId.IsNullOrEmpty();

        /// <summary>名称</summary>
        public string Name => Signal.Name;
    }
}
