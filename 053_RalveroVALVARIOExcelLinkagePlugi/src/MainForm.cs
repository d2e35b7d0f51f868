/*
 * An MDI child form that explains how to use the Excel linkage and offers a button that installs
 * the add-in. Its texts are replaced with "MainForm" resource strings. A debug button, shown only
 * when App.DeveloperDebug is set, sends condition strings through the remote server's EditConfig.
 */
using System;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.EnOceanSensorInfoPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ExcelLinkagePlugin
{
	public partial class MainForm : MdiChildFormBase
	{
		public MainForm()
		{
			InitializeComponent();

			// In design mode it returns before the Gui setup and resource lookups, so the designer
			// shows the placeholder texts.
			if (Program.IsDesignMode)
			{
				return;
			}

			Gui.Init(this);
			this.ChangeFont();

			this.RefreshTabIndex();

			label1.Text = ResStr(2);
			caption1.Text = ResStr(3);
			caption2.Text = ResStr(4);
			btnInstall.Text = ResStr(5);
			label2.Text = ResStr(6);

			Text = ResStr(7);
		}

		public override string MenuId
		{
			get
			{
				return ViewerPlugin.MenuId;
			}
		}

		private void Draw()
		{
			btnTest.Visible = App.DeveloperDebug;
		}

		private void MainForm_Load(object sender, EventArgs e)
		{
			Draw();
		}

		private void btnTest_Click(object sender, EventArgs e)
		{
			Skin.Async(() =>
			{
				string str = "";
				// The loop has no break, so leaving it depends on IfNotOkThenCancel after the
				// input box. Each returned condition string becomes the default for the next
				// prompt.
				while (true)
				{
					InputBox.ShowTopMost(ResStr(1), ref str).IfNotOkThenCancel();

					var args = new EditConfigArgs();
					args.ConfigStr = str;

					str = ViewerPlugin.RemoteServer.EditConfig(args).ConfigStr;
				}
			});
		}

		private void btnInstall_Click(object sender, EventArgs e)
		{
			ExcelLinkageSeq.Install();
			this.RemoveMouseWindowMessage();
		}

		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("MainForm", no);
		}
	}
}
