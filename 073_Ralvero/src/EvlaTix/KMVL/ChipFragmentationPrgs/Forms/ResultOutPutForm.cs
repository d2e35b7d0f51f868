/*
 * Modal dialog that shows warning text and either notes or fixed remarks for a generated program,
 * lets the user choose an output folder, and then runs a caller-supplied output function on that
 * folder. Show sets every property before the form is displayed, and Load reads them. The editor
 * component's ConfigToCtl and CtlToConfig events copy OutputDirectory into and out of the folder
 * text box, and ConfigToCtl also refreshes the message areas through Draw.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMVL.Properties;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.Forms
{
    public partial class ResultOutPutForm : KmDialogBase
    {
        /// <summary>
        /// When switchRemark is true, the remarks panel replaces the notes panel. outPutFunc
        /// receives the chosen folder and returns false to keep the dialog open.
        /// </summary>
        public static DialogResult Show(IWin32Window owner, string warningMsg, string noteMsg, string outPutDir, Func<string, bool> outPutFunc, bool switchRemark = false)
        {
            var dlg1 = new ResultOutPutForm
                       {
                           OutputDirectory = outPutDir,
                           WarningMsg = warningMsg,
                           NoteMsg = noteMsg,
                           SwitchRemark = switchRemark,
                           OutPutFunc = outPutFunc
                        };

            return dlg1.ShowDialogAndDispose(owner);
        }

        public string OutputDirectory { get; set; } = "";

        private Func<string, bool> OutPutFunc { get; set; }
        private bool SwitchRemark { get; set; }
        private string NoteMsg { get; set; }
        private string WarningMsg { get; set; }

        public ResultOutPutForm()
        {
            InitializeComponent();

            // In design mode, setup stops after InitializeComponent, so runtime font, tab order
            // and resource-string setup are skipped.
            if (Program.IsDesignMode)
                return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            this.btnOut.Text = ResStr(4);
            this.btnCancel.Text = ResStr(5);
            this.caption1.Text = ResStr(6);
            this.label1.Text = ResStr(7);
            this.Text = ResStr(8);

            caption2.Text = ResStr(13);
            txtRemarks.Text = ResStr(16);
            caption3.Text = ResStr(17);
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void btnOut_Click(object sender, EventArgs e)
        {
            try
            {
                // A false result or an exception leaves the dialog open, so the user can pick
                // another folder and try again.
                if (!OutPutFunc(OutputDirectory))
                {
                    return;
                }
                Toast.Show(ResStr(1));
                this.Close();
                this.DialogResult = DialogResult.OK;
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        private void btnSaveFolder_Click(object sender, EventArgs e)
        {
            var res = Utils.SelectFolder2(this, OutputDirectory);
            // A null or empty result means no folder was chosen, so the current directory is kept.
            if (res.IsNullOrEmpty())
                return;

            OutputDirectory = res;

            editor.Update(false);

        }

        private void ctrl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void Draw()
        {
            // A null or empty warning is replaced by resource string 2, so the warning box is
            // never left blank.
            var warningMsg = WarningMsg.IsNullOrEmpty() ? ResStr(2) : WarningMsg;

            // 注意事項等
            mvNotes.Text = NoteMsg;
            txtMsg.Text = warningMsg;
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            this.txtOutFolder.Text = OutputDirectory;

            Draw();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            OutputDirectory = txtOutFolder.Text;
        }

        private void ResultOutPutForm_Load(object sender, EventArgs e)
        {
            txtMsg.ForeColor = Gui.TextColor;
            mvNotes.ForeColor = Gui.TextColor;
            txtRemarks.ForeColor = Gui.TextColor;

            ActiveControl = btnCancel;

            editor.Update(false);

            // Exactly one of the notes and remarks panels is shown.
            pnlNotes.Visible = !SwitchRemark;
            pnlRemarks.Visible = SwitchRemark;
        }

        private static String ResStr(int no)
        {
            // Strings are looked up by this form's name plus a number.
            return Program.ResStr.Get(nameof(ResultOutPutForm), no);
        }
    }
}
