using System.Windows.Forms;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
	/// <summary>The wizard's first page: start a new consulting (machine and process first) or open one of the list</summary>
	class StartPage : PageBase
	{
		readonly KmButton btnNew = new KmButton { Name = "btnNew", Left = 40, Top = 80, Width = 400, Height = 60 };
		readonly KmButton btnOpen = new KmButton { Name = "btnOpen", Left = 40, Top = 160, Width = 400, Height = 60 };

		public StartPage()
		{
			var lblCaption = new Label { Left = 40, Top = 30, Width = 800, Height = 30, Text = ResStr(1) };
			pnlMain.Controls.AddRange(new Control[] { lblCaption, btnNew, btnOpen });
			btnNew.Text = ResStr(2);
			btnOpen.Text = ResStr(3);
			btnNew.Click += (s, e) => StartNew();
			btnOpen.Click += (s, e) => Ralvero.Common.Data.Skin.ExceptionMsg(Open);
		}

		public override bool CanUsePrevButtonInner => false;

		public override bool CanUseNextButtonInner => false;

		public override bool CanUseStep => false;

		protected override void ConfigToCtl() { }

		protected override void CtlToConfig() { }

		public void StartNew()
		{
			Seq.CreateInfo();
			NavigationFrame.Navigate(new McProcessPage());
		}

		public void Open()
		{
			Seq.SelectInfo(ParentForm);
			NavigationFrame.Navigate(new ConsultingPage());
		}

		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(StartPage), no);
	}
}
