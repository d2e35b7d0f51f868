/*
 * An MDI child that hosts a config list and an edit host, both filling the panel, and shows one at
 * a time from Seq.IsEditMode. Load subscribes to Seq events, hands Seq to both controls and then
 * loads machines and the info list on a background task. Child controls are disabled while that
 * load runs. Seq events may arrive off the UI thread, so handlers hand drawing to the form's
 * thread. The handlers are detached when the form closes.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.TransferRobotArmLinkPlugin.Ctrls;
using EvlaTix.ViewerPluginBase;
using System;
using System.Windows.Forms;

namespace EvlaTix.TransferRobotArmLinkPlugin
{
	public partial class MainForm : MdiChildFormBase
	{
		public override string MenuId => ViewerPlugin.MenuId;

		internal TransferRobotArmLinkSeq Seq { get; set; } = new TransferRobotArmLinkSeq();

		public MainForm()
		{
			this.InitializeComponent();
			if (Program.IsDesignMode)
			{
				return;
			}
			Gui.Init(this);
			this.ChangeFont();
			this.RefreshTabIndex();
			// Replaces the designer title with a resource string at runtime.
			this.Text = ResStr(3);
		}

		private void Draw(bool refreshInfoList = false)
		{
			this.ctrlConfigList.Visible = this.Seq.IsEditMode.Not();
			this.ctrlEdit.Visible = this.Seq.IsEditMode;
			// The list is redrawn only outside edit mode, and refreshInfoList is passed through to
			// it.
			if (this.Seq.IsEditMode.Not())
			{
				this.ctrlConfigList.Draw(refreshInfoList);
			}

		}
		private void Seq_StateChange(object s, StateChangeArgs args)
		{
			// The refresh runs on the raising thread before drawing is queued, so the list data is
			// current when Draw(true) runs.
			if (args.NeedListUpdate)
			{
				this.Seq.RefreshInfoList();
			}
			this.BeginInvoke(new Action(() => 
			{
				this.Draw(args.NeedListUpdate);
			}));
		}

		private void MainForm_Load(object sender, EventArgs e)
		{
			this.Seq.StateChange += this.Seq_StateChange;
			this.Seq.RobotStatusUpdate += this.Seq_RobotStatusUpdate;
			this.Seq.EditStart += this.Seq_EditStart;
			this.ctrlConfigList.SetSeq(Seq);
			this.ctrlEdit.SetSeq(Seq);

			// GetMcs runs before RefreshInfoList. The finally block re-enables the child controls
			// even if either step throws.
			Skin.Async(() =>
			{
				this.Invoke(new Action(() =>
				{
					this.SetChildControlsEnabled(false);
				}));
				try
				{
					Skin.Progress(ResStr(1), () =>
					{
						this.Seq.GetMcs();
					});

					Skin.Progress(ResStr(2), () =>
					{
						this.Seq.RefreshInfoList();
					});
					this.Invoke(new Action(() =>
					{
						this.Draw(true);
					}));
				}
				finally
				{
					this.Invoke(new Action(() =>
					{
						this.SetChildControlsEnabled(true);
					}));
				}
			});
		}

		private void Seq_EditStart(object sender, EditStartArgs e)
		{
			// Passes the new EditSeq to the edit host before Draw, so the edit control is set up
			// by the time it becomes visible.
			this.InvokeIfRequired(() =>
			{
				this.ctrlEdit.EditStart(e.EditSeq);
				this.Draw();
			});
		}
		private void Seq_RobotStatusUpdate(object sender, EventArgs e)
		{
			this.BeginInvoke(new Action(() => 
			{
				this.Draw();
			}));
		}

		private void MainForm_FormClosed(object sender, FormClosedEventArgs e)
		{
			// Removes the three handlers that MainForm_Load attached.
			this.Seq.EditStart -= this.Seq_EditStart;
			this.Seq.StateChange -= this.Seq_StateChange;
			this.Seq.RobotStatusUpdate -= this.Seq_RobotStatusUpdate;
		}

		private void MainForm_FormClosing(object sender, FormClosingEventArgs e)
		{

		}

		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get(nameof(MainForm), no);
		}
	}
}
