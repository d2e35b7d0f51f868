/*
 * A wizard page where the user picks a machine and a process start and then loads that process's
 * cut result before path selection. On load it preselects the machine and start time already
 * stored on the edit item. On Next, GoForward copies the selection into the edit item and redraws
 * the main form. It then runs the base navigation under a progress display. GetNextPage loads the
 * cut result for the chosen start and returns a PathSelectPage only when the load succeeds.
 */
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.Ctrls;
using Ralvero.Common.Data;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;

namespace EvlaTix.SensingToolPlugin
{
	internal class ProcessSelectPage :
		EvlaTix.KMVL.Ctrls.McSelectCtrl
	{
		//==========================================================================================
		#region コンストラクタ・デストラクタ

		public ProcessSelectPage(EditSeq editSeq)
		{
			InitializeComponent();
			// In design mode the rest of the setup is skipped, so _editSeq stays null there.
			if (ViewerPluginBase.Program.IsDesignMode) return;
			Gui.Init(this);
			Visible = false;
			_editSeq = editSeq;
			pnlMain.BackColor = Gui.BackColor;
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#endregion

		private readonly EditSeq _editSeq;

		private SensingToolDetail EditItem => _editSeq.EditItem;

		public override bool CanUsePrevButton
		{
			get { return false; }
		}

		public override bool CanUseNextButton
		{
			get { return true; }
		}

		public override bool IsLargeArea
		{
			get { return true; }
		}

		protected override System.Func<ProcessSearchConfig, List<ProcessStart>> SearchProcessStartFunc => _editSeq.SearchProcessStart;

		protected override System.Func<List<MachineInfo>> GetValidMcInfos => _editSeq.Form.GetMachineInfos;

		private void ProcessSelectPage_Load(object sender, System.EventArgs e)
		{
			// A blank McId, or an id not in the machine list, leaves no machine preselected.
			var mcInfo = EditItem.McId.IsNullOrWhiteSpace() ? null : _editSeq.Form.GetMachineInfos().FirstOrDefault(x => x.McId == EditItem.McId); 
			Init(mcInfo, EditItem.ProcessStartTime);
		}

		private void ProcessSelectPage_VisibleChanged(object sender, System.EventArgs e)
		{
			if (Visible)
			{
				Draw();
			}
		}

		protected override System.Func<ProcessSearchConfig, Control> GetNextPage =>
			(ProcessSearchConfig _) =>
			{
				var result = false;
				Skin.Progress(ResStr(1), () =>
				{
					result = _editSeq.SetCutResult(SelectedProcessStart.StartDate, SearchConfig.McInfo);

					// The non-shared program check runs only after the cut result loaded.
					if (result.Not()) return;
					_editSeq.CurrentCutResult.CheckPrgNonShare();
				});

				// A failed load yields null instead of a next page.
				if (result.Not()) return null;
				return new PathSelectPage(_editSeq);
			};

		/// <summary>
		/// 次へボタンがクリックされた時の処理を行います。
		/// </summary>
		public override void GoForward()
		{
			CtlToConfig();
			_editSeq.MainFormDraw();
			Skin.Progress(ResStr(2), () =>
			{
				base.GoForward();
			});
		}

		private void CtlToConfig()
		{
			var orgEditItem = EditItem.CloneAndCast<SensingToolDetail>();
			EditItem.McId = SearchConfig.McInfo?.McId ?? "";
			// If nothing is selected, the fields fall back to empty strings and the default
			// DateTime.
			EditItem.WorkPartsNo = SelectedProcessStart?.WorkPartsNo ?? "";
			EditItem.ProcessName = SelectedProcessStart?.ProcessName ?? "";
			EditItem.MainPrgNo = SelectedProcessStart?.MainPrgNo ?? "";
			EditItem.ProcessStartTime = SelectedProcessStart?.StartDate ?? default;

			// A change of machine, or of start time as compared by EqualsWithoutMsec, clears
			// ProgramDetails so spans chosen for the previous process are dropped.
			if (orgEditItem.McId != EditItem.McId ||
				orgEditItem.ProcessStartTime.EqualsWithoutMsec(EditItem.ProcessStartTime).Not())
			{
				EditItem.ProgramDetails.Clear();
			}
		}

		#region コンポーネント

		private System.ComponentModel.IContainer components = null;

		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get(nameof(ProcessSelectPage), no);
		}

		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Size = new System.Drawing.Size(1300, 800);
			// 
			// ProcessSelectPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "ProcessSelectPage";
			this.Size = new System.Drawing.Size(1400, 800);
			this.Load += new System.EventHandler(this.ProcessSelectPage_Load);
			this.VisibleChanged += new System.EventHandler(this.ProcessSelectPage_VisibleChanged);
			this.ResumeLayout(false);
		}

		#endregion

	}
}
