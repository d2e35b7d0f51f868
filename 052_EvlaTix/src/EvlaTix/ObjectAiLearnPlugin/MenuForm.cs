/*
 * Start menu of the object-detection learning plugin, shown as a child form of the viewer. Its two
 * buttons open either the new-project or the project-management sequence and then close the menu.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.ObjectAiLearnPlugin
{
    public partial class MenuForm : MdiChildFormBase
    {
        public MenuForm()
        {
            InitializeComponent();
            // In design mode the constructor stops here, so the designer shows the designer's
            // texts without the Gui setup, font change or resource texts.
            if (Program.IsDesignMode)
                return;

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            label1.Text = ResStr(1);
            btnEditProject.Text = ResStr(2);
            btnNewProject.Text = ResStr(3);
            label2.Text = ResStr(4);
            this.Text = ResStr(5);

        }

        public override string MenuId => ViewerPlugin.MenuId;

        public static void ShowMenu()
        {
            Program.Viewer.AddChildForm(new MenuForm());
        }

        private void btnNewProject_Click(object sender, EventArgs e)
        {
            new NewProjectSeq().Show();
            this.Close();
        }

        private void btnEditProject_Click(object sender, EventArgs e)
        {
            new ManageProjectSeq().Show();
            this.Close();
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get("MenuForm", no);
    }
}
