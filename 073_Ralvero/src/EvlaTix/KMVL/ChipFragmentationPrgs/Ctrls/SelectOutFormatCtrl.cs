using System.Windows.Forms;
using Ralvero.Common.Data;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls
{
    /// <summary>
    /// The output format step: each changed block calls a sub program of points, or the chip
    /// fragmentation custom macro, which is offered when the machine's custom macro option is on.
    /// </summary>
    public class SelectOutFormatCtrl : StepCtrlBase
    {
        readonly RadioButton rbSubProgram = new RadioButton { Name = "rbSubProgram", Dock = DockStyle.Top, Height = 40, Checked = true };
        readonly RadioButton rbCustomMacro = new RadioButton { Name = "rbCustomMacro", Dock = DockStyle.Top, Height = 40 };
        readonly Label lblNote = new Label { Name = "lblNote", Dock = DockStyle.Top, Height = 40 };

        public SelectOutFormatCtrl()
        {
            var panel = new Panel { Dock = DockStyle.Fill, Padding = new Padding(40, 10, 10, 10) };
            panel.Controls.AddRange(new Control[] { lblNote, rbCustomMacro, rbSubProgram });
            pnlMain.Controls.Add(panel);
            panel.BringToFront();
            if (Program.IsDesignMode) return;
            KMLib.Controls.Gui.Init(this);
            CtrlDetailMsg = ResStr(1);
            rbSubProgram.Text = ResStr(2);
            rbCustomMacro.Text = ResStr(3);
            lblNote.Text = ResStr(4);
        }

        public override bool CanUseNextButton => true;

        public override int StepNo => 2;

        public override string StepName => ResStr(5);

        public override void Init()
        {
            var macroEnabled = Seq.McIcCustomMacroOptEnabled;
            rbCustomMacro.Enabled = macroEnabled;
            lblNote.Visible = macroEnabled.Not();
            rbCustomMacro.Checked = macroEnabled && Seq.OutFormat == OutFormatType.CustomMacro;
            rbSubProgram.Checked = rbCustomMacro.Checked.Not();
        }

        public override void GoForward()
        {
            Seq.OutFormat = rbCustomMacro.Checked ? OutFormatType.CustomMacro : OutFormatType.PointPrg;
            NavigationFrame.Navigate(new SetConditionCtrl());
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(SelectOutFormatCtrl), no);
    }
}
