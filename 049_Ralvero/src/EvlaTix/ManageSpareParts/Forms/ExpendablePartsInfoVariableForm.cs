/*
 * Shows one expendable or spare parts record in a dialog for adding, editing or viewing. The
 * caller builds it with a ManageSparePartsSeq, then calls Init to set the mode and fill the
 * embedded control with the record, machine list and factory list. OK saves only when the control
 * reports a change and the user confirms, passing the record and its registered spec PDF to
 * Seq.AddOrEdit. Outside View mode, the cancel or close button asks before discarding changes.
 */
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using GalleVio.AzureDb;
using EvlaTix.ManageSpareParts.Ctrls;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using static EvlaTix.KMLib.MachineInfo;

namespace EvlaTix.ManageSpareParts.Forms
{
    /// <summary>
    /// Add and Edit both give an editable control and a visible OK button, while View gives a
    /// read-only control with OK hidden.
    /// </summary>
    public enum ExpendablePartsInfoVariableFormMode
    {
        /// <summary>
        /// 追加
        /// </summary>
        Add,
        /// <summary>
        /// 編集
        /// </summary>
        Edit,
        /// <summary>
        /// 閲覧
        /// </summary>
        View
    }
    public partial class ExpendablePartsInfoVariableForm : KMLib.Forms.KmDialogBase
    {

        #region ctor

        public ExpendablePartsInfoVariableForm()
        {
            InitializeComponent();

            if (Program.IsDesignMode) return;
            KMLib.Controls.Gui.Init(this);
            ControlMixIn.ChangeFont(this);
        }
        /// <summary>
        /// Seq is set only here, and btnOk_Click calls Seq.AddOrEdit, so a dialog that saves must
        /// be built through this constructor.
        /// </summary>
        public ExpendablePartsInfoVariableForm(ManageSparePartsSeq seq) : this()
        {
            Seq = seq;
        }

        #endregion

        #region Properties

        private ManageSparePartsSeq Seq { get; }
        /// <summary>
        /// Stays View until Init runs, so an OK click before Init returns at once without saving.
        /// </summary>
        private ExpendablePartsInfoVariableFormMode Mode { get; set; } = ExpendablePartsInfoVariableFormMode.View;
        public bool IsAdd => Mode == ExpendablePartsInfoVariableFormMode.Add;
        public bool IsEdit => Mode == ExpendablePartsInfoVariableFormMode.Edit;
        public bool IsView => Mode == ExpendablePartsInfoVariableFormMode.View;

        #endregion

        #region Initialize

        private void ExpendablePartsInfoVariableForm_Shown(object sender, EventArgs e)
        {
            ctrlExpendablePartsInfo.Draw(false);
        }

        public void Init(ExpendablePartsInfoVariableFormMode mode, ExpendablePartsInfo item, List<MachineInfo> mcs, List<string> factories)
        {
            Mode = mode;

            ctrlExpendablePartsInfo.Init(IsView ? ExpendablePartsInfoCtrlMode.ReadOnly : ExpendablePartsInfoCtrlMode.Editable, item, mcs, factories);
            btnOk.Visible = IsView.Not();
            btnCancelOrClose.Text = IsView ? ResStr(1) : ResStr(2);   // "閉じる" : "キャンセル"

            // The default arm is reached only by a value outside the three members, such as a cast
            // integer.
            Text = Mode switch
            {
                ExpendablePartsInfoVariableFormMode.Add => ResStr(3),   // "消耗品・予備品情報登録"
                ExpendablePartsInfoVariableFormMode.Edit => ResStr(4),   // "消耗品・予備品情報編集"
                ExpendablePartsInfoVariableFormMode.View => ResStr(5),  // "消耗品・予備品情報閲覧"
                _ => throw new ArgumentOutOfRangeException()
            };
            ctrlExpendablePartsInfo.Draw(false);
        }

        #endregion

        #region Method

        private void btnOk_Click(object sender, EventArgs e)
        {
            if (IsView) return;

            ctrlExpendablePartsInfo.CheckNonInputData();

            // With no change, the dialog closes as Cancel without asking or saving, which is the
            // same result a user cancel gives.
            if (ctrlExpendablePartsInfo.CheckHasDiff().Not())
            {
                // 変更なしの場合
                DialogResult = DialogResult.Cancel;
                return;
            }
            string actionName = IsAdd ? ResStr(6) : ResStr(7);   // "追加" : "編集"
            // Declining leaves the dialog open with the edits kept.
            if (Confirm(string.Format(ResStr(8), actionName)).Not()) return;

            bool isSucceeded = Seq.AddOrEdit(ctrlExpendablePartsInfo.Item, ctrlExpendablePartsInfo.RegisterdSpecPdfFile);
            // The control is redrawn whether or not the save worked. On failure DialogResult is
            // left unset, so the dialog stays open for another try.
            ctrlExpendablePartsInfo.Draw(false);
            if (isSucceeded)
            {
                DialogResult = DialogResult.OK;
            }
        }

        private void btnCancelOrClose_Click(object sender, EventArgs e)
        {
            // The order of the checks matters. In View the diff check is skipped, and the
            // confirmation is shown only when there are changes. Declining it keeps the dialog
            // open.
            if (IsView.Not() && ctrlExpendablePartsInfo.CheckHasDiff() && Confirm(ResStr(9)).Not())
            {
                // 編集モードかつ変更ありかつキャンセルしない場合
                return;
            }
            DialogResult = DialogResult.Cancel;
        }

        #region Functions

        private static bool Confirm(string msg) => MsgBox.Show(msg, ResStr(10), MsgBoxButtons.OkCancel).IsOk();    // "確認"

        /// <summary>
        /// Strings are keyed by this class name plus a number, so renaming the class changes which
        /// strings are found.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ExpendablePartsInfoVariableForm), no);
        #endregion

        #endregion
    }
}
