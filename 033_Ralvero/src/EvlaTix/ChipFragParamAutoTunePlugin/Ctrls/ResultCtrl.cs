/*
 * Shows the result step of a step sequence: it lists the lines of the first program in
 * Seq.PrgResult after conversion, highlights the changed blocks, and scrolls to the first one.
 * Init loads the program name and draws the grid, the button click opens the output dialog, and
 * the flag Seq.IsAlreadyOutputProgram decides whether moving forward needs a confirmation. Going
 * back clears that flag.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.Forms;
using EvlaTix.ViewerPluginBase;
using System;
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using CreateChipFrags = EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;

namespace EvlaTix.ChipFragParamAutoTunePlugin.Ctrls
{
    public partial class ResultCtrl : StepCtrlBase
    {
        public ResultCtrl()
        {
            InitializeComponent();

            DetailVisible = false;

            // At design time, stop before the runtime GUI setup and resource text lookups.
            if (Program.IsDesignMode) return;

            KMLib.Controls.Gui.Init(this);

            pnlPrgNo.BackColor = KMLib.Controls.Gui.VeryDarkBackColor;
            // The label's text colour is derived from the dark panel colour so that it stays
            // readable.
            lblPrgNo.ForeColor = ColorMixIn.BackToFore(KMLib.Controls.Gui.VeryDarkBackColor);

            this.ChangeFont();
            this.RefreshTabIndex();

            label1.Text = ResStr(4);
            caption2.Text = ResStr(5);
            btnOutNc.Text = ResStr(6);
        }

        public override bool CanUseNextButton => true;
        public override int StepNo => 3;

        string PrgName { get; set; } = "";

        ChipFragAutoTuneSeq AutoTuneSeq => Seq as ChipFragAutoTuneSeq;

        /// <summary>
        /// This is null when Seq.PrgResult is empty. Only the first result is ever shown.
        /// </summary>
        CreateChipFrags.PrgResult CurrentResult => Seq.PrgResult.Values.FirstOrDefault();

        public override void Init()
        {
            // The program name is the one in the first changed block, or "" if there are none.
            // DrawPrg then draws nothing.
            PrgName = CurrentResult?.ChangeBlockNos.
                Select(x => x.PrgName).FirstOrDefault() ?? "";

            Skin.Progress(ResStr(1), () =>
            {
                Skin.Log(MethodInfoLiteMixIn.Method(this, "Init"), "", _ =>
                {
                    lblPrgNo.Text = PrgName;
                    DrawInner();
                    DrawPrg();
                });
            });
        }

        public override void GoForward()
        {
            try
            {
                // If no program has been output yet, the user must confirm with OK. Cancel stays
                // on this step.
                if (Seq.IsAlreadyOutputProgram.Not())
                {
                    if (MsgBox.Show(
                        ResStr(2),
                        ResStr(3),
                        MsgBoxButtons.OkCancel,
                        MessageBoxIcon.Warning).IsOk().Not()) return;
                }

                NavigationFrame.Navigate(new ServoViewerActivateCtrl());
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        public override bool CheckGoBack()
        {
            // The flag is cleared so that a result built again after going back must be output
            // again. Going back is always allowed.
            Seq.IsAlreadyOutputProgram = false;

            return true;
        }

        void SetPgDgvFont()
        {
            // The font size is scaled by the global rate; for example, a rate of 1.25 gives 15
            // points.
            dgvBasePrg.Font = new Font(ResString.FixFontName, 12f * ControlMixIn.ForcedFontSizeRate);
        }

        protected override void DrawInner()
        {
            SetPgDgvFont();
        }

        private void btnOutNc_Click(object sender, EventArgs e)
        {
            var msgs = Seq.CreateWarningList();

            // Each warning is formatted with resource text 7, and the warnings are separated by
            // blank lines. With no warnings, the dialog text is empty.
            string dialogText = msgs.Count > 0 ?
                string.Join("\n\n",msgs.Select(x => ResStr(7).FormatStr(x))) : "";

            ResultOutPutForm.Show(
                this, dialogText, Seq.CreateNoteMsg(), Seq.OutputDirectory, Seq.OutputResult, true);
        }

        private void DrawPrg()
        {
            try
            {
                // The grid is hidden while it is filled. The finally block shows it again, even
                // after the early return.
                dgvBasePrg.Visible = false;

                if (CurrentResult == null || string.IsNullOrEmpty(PrgName)) return;

                KMLib.Mc.McPrgCode prg = CurrentResult.AfterCodes[PrgName];

                dgvBasePrg.RowCount = prg.Count;

                for (int r = 0; r < dgvBasePrg.RowCount; r++)
                {
                    dgvBasePrg[clmBasePrg, r].Value = prg[r];

                    Color col = KMLib.Controls.Gui.DarkMode ?
                        Color.Green : Color.LightGreen;

                    // The row index r is compared as the block number. Rows that are not in
                    // ChangeBlockNos for this program lose the green highlight.
                    if (CurrentResult.ChangeBlockNos.Contains
                        (new CreateChipFrags.PrgBlockSet(PrgName, r)).Not()) col = Color.Empty;

                    dgvBasePrg[clmBasePrg, r].Style.SetBackColors(col);
                }

                // After a short delay off the UI thread, BeginInvoke scrolls to the program's
                // first changed block on the UI thread, once the grid has been laid out.
                Skin.Async(() =>
                {
                    Thread.Sleep(100);

                    BeginInvoke(new System.Action(() =>
                    {
                        int blockNo = CurrentResult.ChangeBlockNos.FirstOrDefault(x =>
                        x.PrgName.Equals(PrgName)).PrgBlock;

                        dgvBasePrg.ScrollAt(clmBasePrg.Index, blockNo);
                    }));
                });
            }
            finally
            {
                dgvBasePrg.Visible = true;
            }
        }

        /// <summary>
        /// Looks up localized text number `no` under the "ResultCtrl" key.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ResultCtrl", no);

        private void ResultCtrl_Load(object sender, EventArgs e)
        {

        }
    }
}
