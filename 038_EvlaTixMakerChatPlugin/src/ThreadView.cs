/*
 * Card control that shows one chat thread: title, Mc info, Mc name and a state badge coloured by
 * the thread state. Setting Thread redraws the card through Property.Set. Changing IsSelected does
 * not redraw, so the caller must call Draw afterwards.
 */
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.SqlServerModel;
using System.Drawing;
using GalleVio;
using GalleVio.Chats;

namespace EvlaTix.MakerChatPlugin
{
	public partial class ThreadView : UserControl
	{
		public bool IsSelected { get; set; }
		public ThreadView()
		{
			InitializeComponent();
			EvlaTix.KMLib.Controls.Gui.Init(this);


			this.SetDoubleBuffered(true, true);
			this.ChangeFont();
			// Clears the designer's 500-pixel minimum width.
			this.MinimumSize = new Size();
			// Forwards child clicks so a click anywhere on the card raises the control's own
			// Click.
			foreach (var c in this.CreateControlList(true))
			{
				c.Click += (s, e) => OnClick(e);
			}


			Draw();
		}
		public void Draw()
		{
			lblTitle.Text = Thread.Title;
			lblMcInfo.Text = Thread.McInfo.McStr(" - ");
			lblMcName.Text = Thread.McInfo.Name;
			lblState.Text= Thread.State.Name();
			lblState.ForeColor = Thread.State.Color().BackToFore();
			pnlState.BorderColor = pnlState.FillColor2 = pnlState.FillColor = Thread.State.Color();
			// The selected card gets a RoyalBlue fill and border; every other card uses the light
			// back colour.
			pnlBase.BorderColor=pnlBase.FillColor = pnlBase.FillColor2 = IsSelected ? Color.RoyalBlue : EvlaTix.KMLib.Controls.Gui.LightBackColor;
		}


		private ChatThread _Thread = new ChatThread();

		/// <summary>スレッドを取得または設定します。</summary>
		public ChatThread Thread
		{
			get => _Thread;
			set => Property.Set(ref _Thread, value, Draw);
		}
	}
}
