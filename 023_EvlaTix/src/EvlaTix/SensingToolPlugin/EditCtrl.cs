/*
 * Hosts the edit flow for EditSeq with a step indicator docked on top and a navigation frame
 * filling the rest. Navigate opens the first page. Every later navigation raises Navigated, which
 * calls Draw to move the indicator to the step that matches the page now shown.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.SensingToolPlugin
{
    sealed partial class EditCtrl : UserControl
    {
        private readonly EditSeq _editSeq;

        public EditCtrl(EditSeq editSeq)
        {
            InitializeComponent();

            // In the designer the constructor stops here, so _editSeq stays null and the step
            // labels are never set.
            if (Program.IsDesignMode)
            {
                return;
            }

            this.ChangeFont();
            Gui.Init(this);

            _editSeq = editSeq;

            hStepLabels2.Names = new List<string> { ResStr(1), ResStr(2), ResStr(3) };
            hStepLabels2.MaxNo = 3;

            BackColor = Gui.DarkBackColor;
        }

        public void Navigate()
        {
            // Editing always begins at the process-selection page, which Draw maps to step 1.
            navigationFrame.Navigate(new ProcessSelectPage(_editSeq));
        }

        public void Draw()
        {
            // Maps the page to step 1, 2 or 3. Any other page, or no page at all, falls to the
            // discard and throws NotSupportedException.
            hStepLabels2.No = navigationFrame.CurrentPage switch
            {
                ProcessSelectPage _ => 1,
                PathSelectPage _ => 2,
                SettingPage _ => 3,
                _ => throw new System.NotSupportedException()
            };
        }


        private void navigationFrame_Navigated(object sender, System.EventArgs e)
        {
            Draw();
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("EditCtrl", no);
        }

    }


}
