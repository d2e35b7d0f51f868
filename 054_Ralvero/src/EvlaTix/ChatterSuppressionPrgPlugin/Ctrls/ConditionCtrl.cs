/*
 * Edits the program-output conditions held in a PrgCondition: option fields on the left, a program
 * span selector on the right. The designer's editor component raises ConfigToCtl, CtlToConfig and
 * Validate, and this class routes them through an EditorFlow that binds each control to a Config
 * property. Input handlers call editor.Update to read the controls back into Config. After each
 * refresh, Draw shows or hides panels from MainSeq's target machine and output format, so Draw
 * reads Seq. A timer hides the parameter guide window once the hosting form is no longer an active
 * MDI child.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Linq.Expressions;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ChatterSuppressionPrgPlugin.Forms;
using EvlaTix.ChatterSuppressionPrgPlugin.Properties;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Ctrls
{
	[SuppressMessage("Design", "CA1001:型は、所有しているデータ可能フィールドを破棄する必要があります")]
	public partial class ConditionCtrl : UserControl
	{
		/// <summary>
		/// Carries Config.OmRpmIs10 after the user toggles the 10x option. The empty lambda keeps
		/// Invoke from ever seeing null.
		/// </summary>
		public event EventHandler<OmRpmChangeEventArgs> OmRpmChanged = (_, _) => { };

		public MainSeq Seq { get; set; }

		public PrgCondition Config { get; set; } = new PrgCondition();

		private CondParamGuideForm GuideForm { get; set; } = new CondParamGuideForm() { Visible = false };

		public ConditionCtrl()
		{
			InitializeComponent();
			// In design mode only the designer layout is built, and font setup and localized texts
			// are skipped.
			if (Program.IsDesignMode) return;
			KMLib.Controls.Gui.Init(this);
			ControlMixIn.ChangeFont(this);
			ControlMixIn.RefreshTabIndex(this);

			// Each number is a fixed key in the "ConditionCtrl" resource group, so renumbering
			// swaps captions.
			pnlFixedCycle.Text = ResStr(1);
			label19.Text = ResStr(2);
			cboParamGuideVisible.Text = ResStr(3);
			label11.Text = ResStr(4);
			label10.Text = ResStr(5);
			label9.Text = ResStr(6);
			bolIsMmPerMin.FalseText = ResStr(7);
			bolIsMmPerMin.TrueText = ResStr(8);
			label14.Text = ResStr(9);
			label7.Text = ResStr(10);
			label8.Text = ResStr(11);
			label5.Text = ResStr(12);
			label6.Text = ResStr(13);
			label3.Text = ResStr(14);
			label4.Text = ResStr(15);
			label2.Text = ResStr(16);
			label1.Text = ResStr(17);
			bolOmRpmIs10.FalseText = ResStr(18);
			bolOmRpmIs10.TrueText = ResStr(19);
			label18.Text = ResStr(20);
			caption2.Text = ResStr(21);
			caption1.Text = ResStr(22);
		}

		public ConditionCtrl(MainSeq seq) : this()
		{
			Seq = seq;
			InitPrgSpanSelectCtrl();
		}

		/// <summary>
		/// Reads Seq.CurrentResult and Seq.GraphItems, so Seq must already be assigned.
		/// </summary>
		private void InitPrgSpanSelectCtrl()
		{
			// The span callbacks store ToList copies, so Config does not hold the list instance
			// the selector passes in.
			PrgSpanSelectCtrlInitArgs param = new()
			{
				CurrentResult = Seq.CurrentResult,
				GraphItems = Seq.GraphItems,
				EnableMultiPrgSelect = true,
				EnableSkipPrgSelect = true,
				OnCtrlChange = new EventHandler((_, _) => Ctrl_Change()),
				OnSetTargetSpans = new EventHandler<List<PrgSpan>>((_, spans) => Config.TargetSpans = spans.ToList()),
				OnSetCodePrgSpans = new EventHandler<List<PrgSpan>>((_, spans) => Config.CodePrgSpans = spans.ToList()),
			};
			ctrlPrg.Init(param);
		}

		/// <summary>
		/// The binding list is rebuilt on every access, including each ConfigToCtl and CtlToConfig
		/// pass.
		/// </summary>
		private EditorFlow<ConditionCtrl> Flow
		{
			get
			{
				EditorFlow<ConditionCtrl> g = new(this);
				g.Add(txtSubCallStr, x => x.Config.SubCallFormat);
				g.Add(txtSubEndStr, x => x.Config.SubEndFormat);
				g.Add(numFlucRate, x => x.Config.FluctuationRate, x => x.Config.FluctuationRateRange);
				g.Add(numFlucCycle, x => x.Config.FluctuationCycle, x => x.Config.FluctuationCycleRange);
				g.AddConfigToCtl(() =>
				{
					numMacro.SetRange(PrgCondition.ProgramNoRange);
					numMacro.Text = Config.MacroNo;
					numSubPro.SetRange(PrgCondition.ProgramNoRange);
					numSubPro.Text = Config.SubProgramNo;
					cboPointsPerCycle.Items.Set(PointsPerCycleTypeMixin.GetAll(), x => x.ToPointsStr());

					bolIsMmPerMin.Value = Config.FeedUnit.Equals(FeedUnitType.PerMin);
					pnlFixedCycle.TitleChecked = Config.FixedCycleEnable;
				});
				g.AddCtlToConfig(() =>
				{
					// Any result below zero, such as the -1 fallback, is stored as an empty
					// string. "1001" stays "1001".
					var no = numMacro.Text.ToInt(-1);
					Config.MacroNo = no >= 0 ? no.ToString() : "";
					var p = numSubPro.Text.ToInt(-1);
					Config.SubProgramNo = p >= 0 ? p.ToString() : "";
					Config.FeedUnit = bolIsMmPerMin.Value ? FeedUnitType.PerMin : FeedUnitType.PerRev;
					Config.FixedCycleEnable = pnlFixedCycle.TitleChecked;
				});
				g.Add(cboPointsPerCycle, x => x.Config.PointsPerCycleType);
				g.Add(txtMacroFixedCycleNo, x => x.Config.FixedCycleMacroNo);
				g.Add(bolOmRpmIs10, x => x.Config.OmRpmIs10);
				// The toggle button and the guide window's visibility are mirrored in both
				// directions.
				g.AddConfigToCtl(() => cboParamGuideVisible.Checked = GuideForm.Visible);
				g.AddCtlToConfig(() => GuideForm.Visible = cboParamGuideVisible.Checked);
				return g;
			}
		}

		public void Ctrl_Change()
		{
			editor.Update();
		}
		public void Ctrl_Change(object sender, EventArgs e)
		{
			editor.Update();
		}

		public void Draw()
		{
			//「オーエム製作所」対応
			pnlOmWarning.Visible = Seq.TargetMcIsOM();
			pnlFixedCycle.Visible = Seq.FixedCycleVisible();
			pnlFixedCycle.Enabled = Seq.FixedCycleAvailable();
			txtMacroFixedCycleNo.Enabled = Seq.FixedCycleAvailable();
			pnlMacroConfig.Visible = Seq.OutFormat == OutFormatType.CustomMacro;
			pnlPointPgConfig.Visible = Seq.OutFormat == OutFormatType.PointPrg;
			ctrlPrg.Draw();
		}

		/// <summary>
		/// Passing false refreshes the controls from Config without first reading the controls
		/// back.
		/// </summary>
		public void UpdateControlStateForced(bool doCtrlToConfig = true)
		{
			editor.Update(doCtrlToConfig);
		}

		private void ConditionCtrl_Load(object sender, EventArgs e)
		{
			if (Program.IsDesignMode) return; //コントロール load
			if (Seq == null) return;

			// The guide form is prepared before ConfigCtrlInit, whose refresh reads
			// GuideForm.Visible.
			SetAndShowGuide();

			ConfigCtrlInit();

			if (Seq.OpenConfig.Enabled)
			{
				var span = Seq.OpenConfig.TargetSpans.FirstOrDefault();
				if (span != null)
				{
					this.ctrlPrg.SelectTargetSpan(span);
				}
			}

			timer.Start();
		}

		private void SetAndShowGuide()
		{
			var form = this.GuideForm;
			form.Owner = this.ParentForm;
			form.StartPosition = FormStartPosition.CenterParent;
			// Refreshes from Config so the toggle button shows the guide's hidden state.
			form.CloseBtnClick += (_, _) => editor.Update(false);
			form.Visible = false;
			// Closes and disposes the guide along with this control, unless it is already
			// disposed.
			this.Disposed += (_, _) => {
				if (this.GuideForm?.IsDisposed ?? true) return;
				this.GuideForm?.Close();
				this.GuideForm?.Dispose();
			};
		}

		private void ConfigCtrlInit()
		{
			//絶対に固定サイクルが出来ないとき
			if (Seq.FixedCycleVisible() && Seq.FixedCycleAvailable().Not())
			{
				Config.FixedCycleEnable = false;
			}

			editor.Update(false);
		}

		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			Flow.ConfigToCtl();
			Draw();
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			Flow.CtlToConfig();
		}

		private void editor_Validate(object sender, EventArgs e)
		{
			Config.Validate();
		}

		/// <summary>
		/// Moves focus off an active text box or combo box so its Validated handler commits the
		/// value. Returns false when focus could not leave. Returns true when the control is hidden
		/// or focus is on any other control.
		/// </summary>
		public bool ConfigCheck()
		{
			if (!this.Visible) return true;

			var ctrl = ActiveControl;
			if (ctrl == null) return true;
			if (ctrl is not ComboBox && ctrl is not TextBox) return true;

			SelectNextControl(ctrl, true, false, true, true);

			return ctrl != ActiveControl;
		}

		private void ConditionCtrl_VisibleChanged(object sender, EventArgs e)
		{
			if (!Visible)
			{
				HideGuideForm();
			}
		}

		internal void HideGuideForm()
		{
			GuideForm.Visible = false;
			editor.Update(false);
		}

		private void timer_Tick(object sender, EventArgs e)
		{
			if (Program.Viewer.IMainForm?.FormCloseFlag == true) return;
			if (Program.Viewer.IMainForm == null) return;

			var activeChildren = Program.Viewer.IMainForm?.ActiveMdiChildren ?? new();
			// The guide is hidden only when the control's own form is not an active child and a
			// parent form exists that is also not active.
			if (activeChildren.Contains(this.FindForm()) == false && this.ParentForm != null && activeChildren.Contains(this.ParentForm) == false)
			{
				HideGuideForm();
			}
		}

		private void CtlChange(object sender, ConfigCtlChangeEventArgs e)
		{
			editor.Update(e.DoCtlToConfig);
		}

		private void bolOmRpmIs10_ValueChanged(object sender, EventArgs e)
		{
			// The update runs first so Config.OmRpmIs10 already holds the new value when the event
			// is raised.
			editor.Update();
			OnOmRpmChanged(new() { Is10Times = Config.OmRpmIs10 });
		}

		protected virtual void OnOmRpmChanged(OmRpmChangeEventArgs e) => OmRpmChanged.Invoke(this, e);

		/// <summary>
		/// Applies a value set elsewhere and refreshes with Update(false), so the control's old
		/// value is not read back over it.
		/// </summary>
		public void OM_ConfigChange(bool is10Times)
		{
			Config.OmRpmIs10 = is10Times;
			editor.Update(false);
		}

		private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ConditionCtrl", no);

	}
}
