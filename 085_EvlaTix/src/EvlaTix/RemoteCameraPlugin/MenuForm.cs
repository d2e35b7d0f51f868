/*
 * Shows a menu of four tasks; each button opens its screen and then closes the menu. Label, button
 * and window texts come from resource entries 1 to 6.
 */
using EvlaTix.KMLib.Forms;
using System;
using Ralvero.Common.UI;
using Viewer = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.RemoteCameraPlugin
{
    public partial class MenuForm : MdiChildFormBase
	{
		public MenuForm()
		{
			InitializeComponent();

			// In the designer, stop after layout so no runtime helpers or resource strings are
			// touched.
			if (Viewer.IsDesignMode)
				return;

			KMLib.Controls.Gui.Init(this);
			this.ChangeFont();
			this.RefreshTabIndex();

			label1.Text = ResStr(1);

			btnToolWear.Text = ResStr(2);
			btnPhoto.Text = ResStr(3);
            btnChipDetection.Text = ResStr(4);
            btnAiAlarm.Text = ResStr(5);
            Text = ResStr(6);
		}

		public override string MenuId => ViewerPlugin.MenuId;

		private void btnPhoto_Click(object sender, EventArgs e)
		{
			Viewer.Viewer.ShowRemoteView(null);
			Close();
		}

		private void btnToolWear_Click(object sender, EventArgs e)
		{
			new ToolWearSeq().ShowForm();
			Close();
        }

        private void btnChipDetection_Click(object sender, EventArgs e)
        {
            new ChipDetectionSeq().ShowForm();
            Close();
        }

        private void btnAiAlarm_Click(object sender, EventArgs e)
        {
            new AiAlarms.AiAlarmSeq().ShowForm();
            Close();
        }

        /// <summary>
        /// Looks up entry number no in the resource section named MenuForm.
        /// </summary>
        private static string ResStr(int no)
            => ViewerPlugin.ResStr.Get("MenuForm", no);
    }
}
