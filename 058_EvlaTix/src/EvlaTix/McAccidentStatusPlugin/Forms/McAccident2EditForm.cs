/*
 * Edit dialog for a single McAccident2 record. Its buttons write dates, staff work, documents and
 * hours into Info and Seq, then call editor.Update(false) to redraw. Every save button ends in
 * SaveAndClose, which saves under a chosen McAccident2StateType and closes with OK. The editor's
 * events are handed on to Flow and Info. UpdatePaneStyle switches the left column between a fixed
 * width and a percent width, depending on the layout's width.
 */
namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    using System;
    using System.Linq;
    using System.Collections.Generic;
    using System.Windows.Forms;
    using GalleVio.SqlServerModel;
    using GalleVio.McAccidentStatus2;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib.Forms;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.ViewerPluginBase;

    public partial class McAccident2EditForm : KmDialogBase
    {
        /// <summary>
        /// Recursive; the result lists all direct children first, then every deeper descendant. A
        /// control with no children gives an empty list.
        /// </summary>
        private List<Control> GetAllCtls(Control parent)
        {
            return parent.Controls.Cast<Control>()
            .Concat(parent.Controls.Cast<Control>().SelectMany(GetAllCtls))
            .ToList();
        }

        /// <summary>
        /// Calls Update with no argument, the same call SaveAndClose makes before saving. Handlers
        /// that change Info or Seq directly call Update(false) instead.
        /// </summary>
        private void ctl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Info.Validate();
        }


        /// <summary>
        /// When Seq reports no changes, the dialog closes with Cancel without asking. Otherwise the
        /// OKCancel answer goes to IfNotOkThenCancel before DialogResult is set.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            if (Seq.IsChanged)
            {
                MsgBoxButtonsMixIn.IfNotOkThenCancel(
                    MsgBox.Show(ResStr(5), Program.Name, MsgBoxButtons.OKCancel));
            }

            DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// The getter falls back to OrNow when no date is stored. The picker therefore opens on the
        /// current local time, not on an empty value.
        /// </summary>
        private void btnOccuredDate_Click(object sender, EventArgs e)
        {
            DateTimeSelectForm.ShowAndSelectDate(
                btnOccuredDate,
                () => Info.OccuredDate.OrNow().LocalDateTime,
                date => Info.OccuredDate = date,
                () => editor.Update(false));
        }

        private void btnRepairStartDate_Click(object sender, EventArgs e)
        {
            DateTimeSelectForm.ShowAndSelectDate(
                btnRepairStartDate,
                () => Info.RepairStartDate.OrNow().LocalDateTime,
                date => Info.RepairStartDate = date,
                () => editor.Update(false));
        }

        private void btnRecoveryCompletionDate_Click(object sender, EventArgs e)
        {
            DateTimeSelectForm.ShowAndSelectDate(
                btnRecoveryCompletionDate,
                () => Info.RecoveryCompletionDate.OrNow().LocalDateTime,
                date => Info.RecoveryCompletionDate = date,
                () => editor.Update(false));
        }

        private void btnProductionStartDate_Click(object sender, EventArgs e)
        {
            DateTimeSelectForm.ShowAndSelectDate(
                btnProductionStartDate,
                () => Info.ProductionStartDate.OrNow().LocalDateTime,
                date => Info.ProductionStartDate = date,
                () => editor.Update(false));
        }


        private void btnAutoRepairingTime_Click(object sender, EventArgs e)
        {
            Seq.SetRepairingTimeByAuto();
            editor.Update(false);
        }

        private void btnStaffWork_Click(object sender, EventArgs e)
        {
            // Init gets Seq and the current Status. After the dialog closes, its Status is copied
            // into Info.Status, so the existing object is kept and not replaced.
            var f = new McAccident2StaffWorkForm();
            f.Init(Seq, Info.Status);
            f.ShowDialogAndDispose().IfNotOkThenCancel();
            Info.Status.CopyFrom(f.Status);
            editor.Update(false);
        }

        private void btnAutoTotalHours_Click(object sender, EventArgs e)
        {
            Seq.SetTotalHoursByAuto();
            editor.Update(false);
        }

        private void btnRegistDocs_Click(object sender, EventArgs e)
        {
            // GetReadLocalFiles and the refresh run only after the IfFalseThenCancel check on the
            // form result.
            Seq.DocsEditSeq.ShowForm(this).IfFalseThenCancel();
            Seq.DocsEditSeq.GetReadLocalFiles();
            editor.Update(false);
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            // Keeps the record's current state. The other save buttons force a fixed state, and
            // both btnStartRepaire and btnRepairing force Repairing.
            SaveAndClose(Info.State);
        }

        private void btnStartRepaire_Click(object sender, EventArgs e)
        {
            SaveAndClose(McAccident2StateType.Repairing);
        }

        private void btnRejected_Click(object sender, EventArgs e)
        {
            SaveAndClose(McAccident2StateType.Rejected);
        }

        private void btnCompleted_Click(object sender, EventArgs e)
        {
            SaveAndClose(McAccident2StateType.Completed);
        }

        private void btnRepaired_Click(object sender, EventArgs e)
        {
            SaveAndClose(McAccident2StateType.Repaired);
        }

        private void btnRepairing_Click(object sender, EventArgs e)
        {
            SaveAndClose(McAccident2StateType.Repairing);
        }

        private void btnPaused_Click(object sender, EventArgs e)
        {
            SaveAndClose(McAccident2StateType.Paused);
        }

        /// <summary>
        /// DialogResult is set only after Seq.Save returns. If Save throws, the modal dialog stays
        /// open and nothing is marked as OK.
        /// </summary>
        private void SaveAndClose(McAccident2StateType state)
        {
            editor.Update();
            Seq.Save(state);
            DialogResult = DialogResult.OK;
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
        }

        private void btnEdit_Click(object sender, EventArgs e)
        {
            // A failed password check returns early and leaves IsReadOnly unchanged.
            if (Seq.InputPassword().Not())
            {
                return;
            }

            IsReadOnly = false;
            editor.Update(false);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// ColumnStyle is a reference type, so changing col changes the layout directly. For
        /// example, if the first call sees width 800, any width of 800 or less uses the fixed pixel
        /// width. Width 1000 switches to Percent with the captured column width.
        /// </summary>
        private void UpdatePaneStyle()
        {
            var col = tableLayout.ColumnStyles[0];
            var currentW = tableLayout.ClientSize.Width;

            // Zero means nothing has been captured yet. If the client width is still 0 here, the
            // capture repeats on the next call.
            if (PaneSwitchWidth == 0)
            {
                PaneSwitchWidth = currentW;
                LeftAbsoluteWidth = col.Width;
                // Left pane width plus its left and right margins, so the fixed column fits the
                // pane exactly.
                LeftFixedWidth = pnlLeftPane.Width + pnlLeftPane.Margin.Left + pnlLeftPane.Margin.Right;
            }

            if (currentW <= PaneSwitchWidth)
            {
                col.SizeType = SizeType.Absolute;
                col.Width = LeftFixedWidth;
            }
            else
            {
                col.SizeType = SizeType.Percent;
                col.Width = LeftAbsoluteWidth;
            }
        }

        /// <summary>
        /// The column's first Width, later used as the Percent value.
        /// </summary>
        private float LeftAbsoluteWidth { get; set; }

        private float LeftFixedWidth { get; set; }

        /// <summary>
        /// Client width seen on the first call; at or below it, the column is fixed.
        /// </summary>
        private int PaneSwitchWidth { get; set; }

        /// <summary>
        /// Looks up numbered text under this form's name, such as number 5 for the discard prompt.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(McAccident2EditForm), no);
        }
    }
}
