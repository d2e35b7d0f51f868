using System;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.KaizenApp.Controls
{
    /// <summary>
    /// The wizard's first step (KaizenStepType.Step0): what the improvement steps do, and the start button that
    /// goes on to the line and period selection (Step1).
    /// </summary>
    internal class Step0Ctrl : StepCtrlBase
    {
        private readonly Label lblTitle = new Label { Dock = DockStyle.Top, Height = 40, Font = new Font(SystemFonts.DefaultFont.FontFamily, 14f) };
        private readonly Label lblDescription = new Label { Dock = DockStyle.Top, Height = 120 };
        private readonly Button btnStart = new Button { Name = "btnStart", Size = new Size(200, 60), Location = new Point(20, 180),
            TextImageRelation = TextImageRelation.ImageBeforeText };

        public Step0Ctrl()
        {
            Controls.Add(btnStart);
            Controls.Add(lblDescription);
            Controls.Add(lblTitle);
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            lblTitle.Text = ResStr(1);
            lblDescription.Text = ResStr(2);
            btnStart.Text = ResStr(3);
            btnStart.Image = Properties.Resources.start_icon;
            btnStart.Click += (s, e) => OnToNextView();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(Step0Ctrl), no);
    }
}
