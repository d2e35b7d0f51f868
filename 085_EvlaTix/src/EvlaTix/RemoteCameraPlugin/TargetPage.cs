/*
 * Backs a wizard page where the user picks a machine, tool and camera, chooses a capture timing
 * and can switch on per-field filters with chosen value lists. The designer-wired editor raises
 * ConfigToCtl and CtlToConfig, which both rebuild the Flow binding list against Seq; it also
 * raises Validate, which checks Config, and AfterUpdate, which redraws. Seq is read from the
 * control's Tag. Each selection button writes into Seq or Seq.Config and then calls
 * editor.Update(false). GoForward runs the update and three checks before moving to the page Seq
 * creates.
 */
using System;
using System.Linq.Expressions;
using System.Windows.Forms;
using GalleVio;
using GalleVio.Remotes;
using GalleVio.SqlServerModel;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib;
using EvlaTix.KMLL.Configs;
using Ralvero.Common.UI;

namespace EvlaTix.RemoteCameraPlugin
{
	internal partial class TargetPage : KMLib.Controls.KmNavigationPage
	{
		public TargetPage()
		{
			this.InitializeComponent();
			// In the designer the constructor stops here, so Gui.Init and localized texts are
			// skipped and controls keep the texts set by InitializeComponent.
			if (ViewerPluginBase.Program.IsDesignMode)
			{//デザインモードの場合は処理を行わない。
				return;
			}

			KMLib.Controls.Gui.Init(this);

			// Each number selects one string for this class from the resource table; renumbering
			// here changes which text lands on which control.
			this.lblDetail.Text = ResStr(1);
			this.btnMainPrg.Text = ResStr(2); this.chkMainPrg.Text = ResStr(3);
			this.btnProcessName.Text = ResStr(4); this.chkProcessName.Text = ResStr(5);
			this.btnWorkPartsName.Text = ResStr(6); this.chkWorkPartsName.Text = ResStr(7);
			this.btnWorkPartsNo.Text = ResStr(8); this.chkWorkPartsNo.Text = ResStr(9);
			this.btnWorkId.Text = ResStr(10); this.chkWorkId.Text = ResStr(11);
			this.btnToolNo.Text = ResStr(12); this.chkToolNo.Text = ResStr(13);
			this.btnToolName.Text = ResStr(14); this.chkToolName.Text = ResStr(15);
			this.rdoMacroChanged.Text = ResStr(16);
			this.rdoProcessEnd.Text = ResStr(17);
			this.rdoPause.Text = ResStr(18);
			this.rdoDataChanged.Text = ResStr(19);
			this.label6.Text = ResStr(20);
			this.btnCamera.Text = ResStr(21);
			this.label4.Text = ResStr(22);
			this.btnTool.Text = ResStr(23);
			this.label3.Text = ResStr(24);
			this.btnMc.Text = ResStr(25);
			this.label1.Text = ResStr(26);
		}

		private ConfigEditSeqBase Seq
		{
			// The as cast gives null when Tag is not a ConfigEditSeqBase, and then the Config
			// getter below throws NullReferenceException.
			get { return this.Tag as ConfigEditSeqBase; }
		}

		private IImageJudgeConfig Config
		{
			get { return this.Seq.Config; }
		}

		/// <summary>
		/// Back is never offered from this page, while Next always is.
		/// </summary>
		public override Boolean CanUsePrevButton
		{
			get { return false; }
		}

		public override Boolean CanUseNextButton
		{
			get { return true; }
		}

		private void TargetSelectPage_Load(Object sender, EventArgs e)
		{
			this.editor.Update(false);
		}

		public override void GoForward()
		{
			// If any of the three checks below throws, Navigate is never reached and the page
			// stays in place.
			this.editor.Update();

			// 入力内容が正しいことを検証する。
			this.Config.ValidateMcId();
			this.Config.ValidateTool();
			this.Config.ValidateCamera();

			// 次ステップを設定する。
			this.NavigationFrame.Navigate(Seq.CreateNextPage(this));
		}

		protected override void DrawInner()
		{
		}

		/// <summary>
		/// Shared CheckedChanged handler for every filter check box and timing radio button. It
		/// calls Update with no argument, unlike the selection buttons, which pass false.
		/// </summary>
		private void ctrl_Changed(Object sender, EventArgs e)
		{
			this.editor.Update();
		}

		protected EditorFlow<ConfigEditSeqBase> Flow
		{
			// A new EditorFlow is built on every get, so each ConfigToCtl or CtlToConfig call
			// binds to whatever Seq the Tag holds at that moment.
			get
			{
				// ReSharper disable once VariableHidesOuterVariable
				var Flow = new EditorFlow<ConfigEditSeqBase>(this.Seq);

				// ラベルを更新する。
				Flow.Add(() =>
				{
					// With no machine selected the label is cleared. McStr with a newline
					// separator fits the tall 170-pixel machine label.
					this.lblMc.Text = this.Seq.SelectedMc?.McStr("\n") ?? "";
					// The tool section is hidden when the image judge type reports no tool
					// support. pnlFilter follows the same rule below with FilterSupport.
					this.pnlTool.Visible = this.Config.ImageJudgeType.ToolSupport();
					this.lblTool.Text = this.Seq.ToolText;
					this.lblCamera.Text = this.Config.CameraName;
				});
				// All four radio buttons bind to the same Timing property, each with its own
				// RemoteCameraTiming value.
				Flow.Add(this.rdoMacroChanged, x => x.Config.Timing, RemoteCameraTiming.MacroChanged);
				Flow.Add(this.rdoProcessEnd, x => x.Config.Timing, RemoteCameraTiming.ProcessEnd);
				Flow.Add(this.rdoPause, x => x.Config.Timing, RemoteCameraTiming.Pause);
				Flow.Add(this.rdoDataChanged, x => x.Config.Timing, RemoteCameraTiming.DataChanged);
				Flow.Add(() => this.pnlFilter.Visible = this.Config.ImageJudgeType.FilterSupport());
				Flow.Add(this.chkToolName, x => x.Config.Filter.ToolNameEnabled);
				// Each filter row, meaning its panel, label and select button, is visible only
				// while its enable flag is true. The label shows the joined string form of the
				// chosen values.
				Flow.Add((ConfigEditSeqBase x) => pnlToolName.Visible = x.Config.Filter.ToolNameEnabled);
				Flow.Add((ConfigEditSeqBase x) => lblToolName.Text = x.Config.Filter.ToolNamesStr);
				Flow.Add(this.chkToolNo, x => x.Config.Filter.ToolNoEnabled);
				Flow.Add((ConfigEditSeqBase x) => pnlToolNo.Visible = x.Config.Filter.ToolNoEnabled);
				Flow.Add((ConfigEditSeqBase x) => lblToolNo.Text = x.Config.Filter.ToolNosStr);
				Flow.Add(this.chkWorkId, x => x.Config.Filter.WorkIdEnabled);
				Flow.Add((ConfigEditSeqBase x) => pnlWorkId.Visible = x.Config.Filter.WorkIdEnabled);
				Flow.Add((ConfigEditSeqBase x) => lblWorkId.Text = x.Config.Filter.WorkIdsStr);
				Flow.Add(this.chkWorkPartsNo, x => x.Config.Filter.WorkPartsNoEnabled);
				Flow.Add((ConfigEditSeqBase x) => pnlWorkPartsNo.Visible = x.Config.Filter.WorkPartsNoEnabled);
				Flow.Add((ConfigEditSeqBase x) => lblWorkPartsNo.Text = x.Config.Filter.WorkPartsNosStr);
				Flow.Add(this.chkWorkPartsName, x => x.Config.Filter.WorkPartsNameEnabled);
				Flow.Add((ConfigEditSeqBase x) => pnlWorkPartsName.Visible = x.Config.Filter.WorkPartsNameEnabled);
				Flow.Add((ConfigEditSeqBase x) => lblWorkPartsName.Text = x.Config.Filter.WorkPartsNamesStr);
				Flow.Add(this.chkProcessName, x => x.Config.Filter.ProcessNameEnabled);
				Flow.Add((ConfigEditSeqBase x) => pnlProcessName.Visible = x.Config.Filter.ProcessNameEnabled);
				Flow.Add((ConfigEditSeqBase x) => lblProcessName.Text = x.Config.Filter.ProcessNamesStr);
				Flow.Add(this.chkMainPrg, x => x.Config.Filter.MainPrgEnabled);
				Flow.Add((ConfigEditSeqBase x) => pnlMainPrg.Visible = x.Config.Filter.MainPrgEnabled);
				Flow.Add((ConfigEditSeqBase x) => lblMainPrg.Text = x.Config.Filter.MainPrgsStr);

				return Flow;
			}
		}

		private void editor_ConfigToCtl(Object sender, EventArgs e)
		{
			this.Flow.ConfigToCtl();
		}

		private void editor_CtlToConfig(Object sender, EventArgs e)
		{
			this.Flow.CtlToConfig();
		}

		private void editor_Validate(Object sender, EventArgs e)
		{
			// The null-conditional only covers a null Seq.Config. A null Seq still throws inside
			// the Config getter.
			this.Config?.Validate();
		}

		private void editor_AfterUpdate(Object sender, EventArgs e)
		{
			this.Draw();
		}
		private void btnMc_Click(Object sender, EventArgs e)
		{
			this.Seq.SelectMc(this);
			this.editor.Update(false);
		}

		private void btnTool_Click(Object sender, EventArgs e)
		{
			this.Seq.SelectTool(this);
			this.editor.Update(false);
		}

		private void btnCamera_Click(Object sender, EventArgs e)
		{
			this.Seq.SelectCamera(this);
			this.editor.Update(false);
		}

		private void btnToolName_Click(Object sender, EventArgs e)
		{
			// The check box text serves as the dialog caption, and the current list is passed in.
			// The returned list replaces the filter's list before the editor refreshes.
			this.Seq.Config.Filter.ToolNames = KMLib.AnyClass.SelectItems(this, this.chkToolName.Text, this.Seq.Config.Filter.ToolNames, null);
			this.editor.Update(false);
		}

		private void btnToolNo_Click(Object sender, EventArgs e)
		{
			this.Seq.Config.Filter.ToolNos = KMLib.AnyClass.SelectItems(this, this.chkToolNo.Text, this.Seq.Config.Filter.ToolNos, null);
			this.editor.Update(false);
		}

		private void btnWorkId_Click(Object sender, EventArgs e)
		{
			this.Seq.Config.Filter.WorkIds = KMLib.AnyClass.SelectItems(this, this.chkWorkId.Text, this.Seq.Config.Filter.WorkIds, null);
			this.editor.Update(false);
		}

		private void btnWorkPartsNo_Click(Object sender, EventArgs e)
		{
			this.Seq.Config.Filter.WorkPartsNos = KMLib.AnyClass.SelectItems(this, this.chkWorkPartsNo.Text, this.Seq.Config.Filter.WorkPartsNos, null);
			this.editor.Update(false);
		}

		private void btnWorkPartsName_Click(Object sender, EventArgs e)
		{
			this.Seq.Config.Filter.WorkPartsNames = KMLib.AnyClass.SelectItems(this, this.chkWorkPartsName.Text, this.Seq.Config.Filter.WorkPartsNames, null);
			this.editor.Update(false);
		}

		private void btnProcessName_Click(Object sender, EventArgs e)
		{
			this.Seq.Config.Filter.ProcessNames = KMLib.AnyClass.SelectItems(this, this.chkProcessName.Text, this.Seq.Config.Filter.ProcessNames, null);
			this.editor.Update(false);
		}

		private void btnMainPrg_Click(Object sender, EventArgs e)
		{
			this.Seq.Config.Filter.MainPrgs = KMLib.AnyClass.SelectItems(this, this.chkMainPrg.Text, this.Seq.Config.Filter.MainPrgs, null);
			this.editor.Update(false);
		}

		static String ResStr(Int32 no)
		{
			// Strings are looked up by this class's name plus the number, so the same number can
			// mean different text on another page.
			return ViewerPlugin.ResStr.Get(nameof(TargetPage), no);
		}
	}
}
