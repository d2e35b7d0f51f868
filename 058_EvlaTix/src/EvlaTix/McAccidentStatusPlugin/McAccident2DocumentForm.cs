/*
 * Dialog listing accident documents, with one McAccident2DocumentInfosView section per key of
 * Seq.DispDocsDict. Opening with a sequence first snapshots its edit info into EditOrg, then
 * builds the sections, all bound to the same Seq, and draws them. OK sets DialogResult.OK and
 * leaves the edits in Seq. Cancel asks for confirmation when the live edit info differs from the
 * snapshot, then writes the snapshot back into Seq.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.McAccidentStatus;
using GalleVio.McAccidentStatus2;
using System;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;

// クラス名       ： 稼働状況・事故管理資料登録ダイアログ
// クラス概要     ： 稼働状況・事故登録ページ、資料登録アイコン押下時に表示し、事故の資料を登録できます。
namespace EvlaTix.McAccidentStatusPlugin
{
    public partial class McAccident2DocumentForm : KmDialogBase
    {
        McAccident2DocsEditSeq Seq { get; }
        McAccident2DocsEditInfo Edit => Seq.EditInfo;
        bool IsChanged => Edit.Equals(EditOrg).Not();
        ControlList<McAccident2DocumentInfosView> DocViews { get; }
        McAccident2DocsEditInfo EditOrg { get; } = new McAccident2DocsEditInfo();

        public McAccident2DocumentForm()
        {
            InitializeComponent();

            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            this.AdjustWindowSize();

            btnCancelOrClose.Text = ResStr(2);
            this.Text = ResStr(3);
        }

        /// <summary>
        /// Chains to the parameterless constructor, so controls and fonts exist before Seq is set;
        /// Seq must be assigned before CopyFrom because Edit reads Seq.EditInfo.
        /// </summary>
        public McAccident2DocumentForm(McAccident2DocsEditSeq seq) : this()
        {
            Seq = seq;
            EditOrg.CopyFrom(Edit);

            DocViews = new ControlList<McAccident2DocumentInfosView>(pnlDocs);

            // Runs for each section view the list creates, filling pnlDocs and handing the view
            // the shared Seq.
            DocViews.CtlInitMathod = x =>
            {
                Gui.Init(x);
                x.ChangeFont();
                x.RefreshTabIndex();
                pnlDocs.SetHorizontalDock(x, LinerPanelHorizontalDock.Fill);
                pnlDocs.SetVerticalDock(x, LinerPanelVerticalDock.Fill);
                x.Init(Seq);
            };

            Draw();
        }

        public void Draw()
        {
            // Runs on the UI thread, possibly later; keys are paired in reverse, so with keys A, B
            // the first view gets B.
            this.BeginInvokeIfRequired(() =>
            {
                DocViews.Resize(Seq.DispDocsDict.Count);

                foreach (var (e, x) in Seq.DispDocsDict.Keys.AsEnumerable().Reverse().Zip(DocViews))
                {
                    x.Type = e;
                    x.Draw();
                }
            });
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            if (IsChanged)
            {
                MsgBox.Show(ResStr(1), Program.Name, MsgBoxButtons.OKCancel).IfNotOkThenCancel();
            }

            Seq.SetEditInfo(EditOrg);

            this.DialogResult = DialogResult.Cancel;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McAccident2DocumentForm), no);
    }
}
