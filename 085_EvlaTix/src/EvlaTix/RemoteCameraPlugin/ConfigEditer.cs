/*
 * Hosts a sequence of config editor pages in a navigation frame, with a step-label bar above it
 * fed by the sequence's page list. On load it asks the sequence for its first page and navigates
 * there. After every navigation, Draw marks the step whose page type matches the page now shown.
 */
using System;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.RemoteCameraPlugin
{
    internal sealed partial class ConfigEditer : System.Windows.Forms.UserControl
    {
        private ConfigEditSeqBase Seq { get; }

        public ConfigEditer(ConfigEditSeqBase seq)
        {
            InitializeComponent();
            // In design mode the constructor stops here, leaving Seq null and the step labels
            // unset.
            if (Program.IsDesignMode) return;
            ControlMixIn.ChangeFont(this);
            Gui.Init(this);
            Seq = seq;
            hStepLabels.Names = Seq.GetPages().ToList(x => x.Item2);
            hStepLabels.MaxNo = Seq.GetPages().Count;
            BackColor = Gui.DarkBackColor;
        }

        private void Draw()
        {
            var pages = Seq.GetPages();
            // Steps are 1-based: the page at list index 2 shows step 3, and a page type not in the
            // list falls back to index 0, step 1.
            hStepLabels.No = pages.Indexes()
                .FirstOrDefault(i => pages[i].Item1 == navigationFrame.CurrentPage?.GetType(), 0)
                + 1;
        }

        private void navigationFrame_Navigated(object sender, EventArgs e)
        {
            Draw();
        }

        private void ConfigEditer_Load(object sender, EventArgs e)
        {
            var page = Seq.CreateNextPage(null);
            navigationFrame.Navigate(page);
        }
    }
}
