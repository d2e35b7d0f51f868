/*
 * Sets up the accident edit dialog and describes how its controls bind to the accident data. The
 * constructor builds the designer controls, applies layout helpers and assigns localized text from
 * ResStr, and it returns early in design mode. Init stores the McAccident2EditSeq and fixes the
 * read-only mode from the accident state. Init must run before any member that reads Info, Mc,
 * Request or Status, because each of them goes through Seq. The Flow property builds a new
 * EditorFlow on every read, registering display and save steps for the header, the staff-work
 * grid, the request and status fields, and the state-dependent buttons.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using GalleVio.SqlServerModel;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.McAccidentStatusPlugin.Ctrls;
using EvlaTix.McAccidentStatusPlugin.Forms;
using GalleVio.McAccidentStatus2;

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
	public partial class McAccident2EditForm : KmDialogBase
	{
		private IContainer components;
		private McAccident2McInfoCtrl ctrlMcInfo;
		private Panel pnlHeader;
		private Label label1;
		private KmButton btnClose;
		private Panel pnlEditBtns;
		private Panel panel2;
		private KmButton btnSave;
		private Panel panel5;
		private KmButton btnCancel;
		private Panel pnlReadOnlyBtns;
		private KmButton btnEdit;
		private Panel panel4;
		private KmButton btnStartRepaire;
		private Panel panel8;
		private Panel pnlPaused;
		private Panel panel16;
		private KmButton btnPaused;
		private Panel pnlRepairing;
		private Panel panel14;
		private KmButton btnRepairing;
		private Panel pnlRepaired;
		private Panel panel12;
		private KmButton btnRepaired;
		private Panel pnlCompleted;
		private Panel panel10;
		private KmButton btnCompleted;
		private Panel pnlRejected;
		private Panel panel6;
		private KmButton btnRejected;
		private Panel pnlStartRepare;
		private Editor editor;
		private Panel pnlBody;
		private TableLayoutPanel tableLayout;
		private Panel pnlRightPane;
		private Panel pnlLeftPane;
		private LinerPanel linerPanel26;
		private Panel panel18;
		private LinerPanel linerPanel15;
		private TableLayoutPanel tableLayoutPanel4;
		private LinerPanel linerPanel16;
		private Label lblClientName;
		private LinerPanel linerPanel17;
		private Label lblClientCenter;
		private LinerPanel linerPanel18;
		private LinerPanel linerPanel19;
		private Label lblClientGroup;
		private Panel panel7;
		private TextBox textBox12;
		private Label label5;
		private LinerPanel linerPanel2;
		private TableLayoutPanel tableLayoutPanel5;
		private LinerPanel linerPanel9;
		private LinerPanel linerPanel10;
		private LinerPanel linerPanel20;
		private Panel panel9;
		private Panel panel11;
		private LinerPanel linerPanel1;
		private TableLayoutPanel tableLayoutPanel2;
		private LinerPanel linerPanel3;
		private KmButton btnRepairStartDate;
		private Label lblRepairStartDate;
		private LinerPanel linerPanel4;
		private LinerPanel linerPanel5;
		private Panel panel15;
		private LinerPanel linerPanel22;
		private LinerPanel linerPanel12;
		private TableLayoutPanel tableLayoutPanel6;
		private LinerPanel linerPanel13;
		private KmButton btnProductionStartDate;
		private Label lblProductionStartDate;
		private LinerPanel linerPanel14;
		private Panel panel21;
		private Panel panel20;
		private LinerPanel linerPanel6;
		private TableLayoutPanel tableLayoutPanel3;
		private LinerPanel linerPanel7;
		private KmButton btnRecoveryCompletionDate;
		private Label lblRecoveryCompletionDate;
		private LinerPanel linerPanel8;
		private Panel panel19;
		private Panel panel17;
		private Panel panel24;
		private Panel panel26;
		private LinerPanel linerPanel23;
		private TextBox txtSubject;
		private Panel panel25;
		private TextBox txtNotices;
		private LinerPanel linerPanel24;
		private Panel panel27;
		private Label lblStatus;
		private Panel panel28;
		private LinerPanel linerPanel25;
		private Panel panel29;
		private ComboBox cboOperation;
		private Panel panel30;
		private Panel panel31;
		private Panel panel32;
		private LinerPanel linerPanel27;
		private Panel panel23;
		private Panel panel36;
		private Panel panel39;
		private Panel panel38;
		private Panel panel37;
		private LinerPanel linerPanel21;
		private TextBox txtProductionStopTime;
		private LinerPanel linerPanel28;
		private KmButton btnAutoRepairingTime;
		private Panel panel43;
		private TextBox txtRepairingTime;
		private Label lblFailureDowntime;
		private LinerPanel linerPanel11;
		private KmButton btnAutoTotalHours;
		private Panel panel40;
		private TextBox txtTotalHours;
		private LinerPanel linerPanel29;
		private KmButton btnStaffWork;
		private KmDataGridView dgvStaffWork;
		private LinerPanel linerPanel30;
		private Label lblDocsExist;
		private KmButton btnRegistDocs;
		private Panel panel22;
		private Panel panel33;
		private Panel panel41;
		private Panel panel42;
		private Panel panel44;
		private Panel panel47;
		private LinerPanel linerPanel33;
		private TextBox txtFailureCause;
		private Panel panel46;
		private LinerPanel linerPanel32;
		private TextBox txtDefectiveParts;
		private Panel panel45;
		private LinerPanel linerPanel31;
		private TextBox txtFailureDetails;
		private Panel panel50;
		private LinerPanel linerPanel35;
		private TextBox txtRepairDetails;
		private Panel panel49;
		private LinerPanel linerPanel34;
		private ComboBox cboSpecialtyType;
		private LinerPanel pnlPauseReason;
		private ComboBox cboPauseReason;
		private Panel panel53;
		private LinerPanel linerPanel37;
		private TextBox txtRemarks;
		private Panel panel51;
		private LinerPanel linerPanel36;
		private TextBox txtRecurrencePreventions;
		private DataGridViewTextBoxColumn colWaiting;
		private DataGridViewTextBoxColumn colDiagnosis;
		private DataGridViewTextBoxColumn colRepair;
		private DataGridViewTextBoxColumn colTestRun;
		private DataGridViewTextBoxColumn colCleanup;
		private LinerPanel linerPanel38;
		private TableLayoutPanel tableLayoutPanel1;
		private LinerPanel linerPanel39;
		private Label label2;
		private LinerPanel linerPanel40;
		private Label label3;
		private LinerPanel linerPanel41;
		private LinerPanel linerPanel42;
		private Label label4;
		private Panel panel1;
		private TextBox textBox1;
		private Label label6;
		private LinerPanel linerPanel43;
		private Label lblOccuredDate;
		private KmButton btnOccuredDate;
		private LinerPanel linerPanel45;
		private LinerPanel linerPanel44;
		private LinerPanel linerPanel46;
		private LinerPanel linerPanel47;

		/// <summary>
		/// Set only by Init. Info and Mc are read from it, and Flow is built over its Status.
		/// </summary>
		McAccident2EditSeq Seq { get; set; }

		/// <summary>
		/// Request and Status below are reached through this, so they also depend on Seq being set.
		/// </summary>
		McAccident2Info Info
		{
			get
			{
				return Seq.Info;
			}
		}

		public MachineInfo Mc
		{
			get
			{
				return Seq.Mc;
			}
		}

		public McAccident2RequestInfo Request
		{
			get
			{
				return Info.Request;
			}
		}

		public McAccident2StatusInfo Status
		{
			get
			{
				return Info.Status;
			}
		}

		/// <summary>
		/// Fixed once in Init from the current state. It selects the title, which button panel is
		/// shown, and whether body controls accept input.
		/// </summary>
		bool IsReadOnly { get; set; }

		/// <summary>
		/// Localized strings are assigned by fixed ResStr indices, 6 to 52 here. Changing an index
		/// changes which text a control shows.
		/// </summary>
		public McAccident2EditForm()
		{
			InitializeComponent();

			// デザインモード対応
			if (Program.IsDesignMode)
			{
				// In design mode, the tab order, font, window size and string setup below are all
				// skipped.
				return;
			}

			// このコントロール内にあるコントロールの TabIndex を、設置した順番にする。
			this.RefreshTabIndex();

			this.ChangeFont();
						
			Gui.Init(this);
			this.SetDoubleBuffered();

			InternalMixIn.AdjustWindowSize(this);

			// この画面に表示する文字列を取得
			this.label1.Text = ResStr(6);
			btnClose.Text = ResStr(7);
			btnEdit.Text = ResStr(8);
			btnPaused.Text = ResStr(9);
			btnRepairing.Text = ResStr(10);
			btnRepaired.Text = ResStr(11);
			btnCompleted.Text = ResStr(12);
			btnRejected.Text = ResStr(13);
			btnStartRepaire.Text = ResStr(14);
			btnSave.Text = ResStr(15);
			btnCancel.Text = ResStr(16);
			pnlPauseReason.Header.Text = ResStr(17);
			linerPanel37.Header.Text = ResStr(18);
			linerPanel35.Header.Text = ResStr(19);
			linerPanel36.Header.Text = ResStr(20);
			linerPanel34.Header.Text = ResStr(21);
			linerPanel33.Header.Text = ResStr(22);
			linerPanel32.Header.Text = ResStr(23);
			linerPanel31.Header.Text = ResStr(24);
			btnRegistDocs.Text = ResStr(25);
			linerPanel29.Header.Text = ResStr(26);

			// The staff-work grid column headers also come from ResStr, even though Flow hides the
			// grid's column header row.
			colWaiting.HeaderText = ResStr(27);
			colDiagnosis.HeaderText = ResStr(28);
			colRepair.HeaderText = ResStr(29);
			colTestRun.HeaderText = ResStr(30);
			colCleanup.HeaderText = ResStr(31);
			linerPanel11.Header.Text = ResStr(32);
			btnAutoTotalHours.Text = ResStr(33);
			btnStaffWork.Text = ResStr(34);

			linerPanel12.Header.Text = ResStr(35);
			linerPanel21.Header.Text = ResStr(36);
			linerPanel6.Header.Text = ResStr(37);
			linerPanel1.Header.Text = ResStr(38);
			linerPanel28.Header.Text = ResStr(39);
			btnAutoRepairingTime.Text = ResStr(40);
			linerPanel2.Header.Text = ResStr(41);
			linerPanel20.Header.Text = ResStr(42);
			linerPanel22.Header.Text = ResStr(43);
			linerPanel23.Header.Text = ResStr(44);
			linerPanel25.Header.Text = ResStr(45);
			linerPanel15.Header.Text = ResStr(46);

			label5.Text = ResStr(47);
			label2.Text = ResStr(48);
			label3.Text = ResStr(49);
			label4.Text = ResStr(50);
			label6.Text = ResStr(51);
			linerPanel24.Header.Text = ResStr(52);
		}

		/// <summary>
		/// Must be called before the form loads, since Load and Flow read Info and Status through
		/// Seq.
		/// </summary>
		public void Init(McAccident2EditSeq seq)
		{
			Seq = seq;

			// The read-only decision is made only here. A state change after Init does not update
			// IsReadOnly unless Init is called again.
			IsReadOnly = Info.State.ReadOnly();
		}

		/// <summary>
		/// The pane style is applied before editor.Update(false) runs on load.
		/// </summary>
		private void McAccident2EditForm_Load(object sender, EventArgs e)
		{
			UpdatePaneStyle();
			editor.Update(false);
		}

		/// <summary>
		/// Re-applies the pane style on each resize so the layout follows the window size.
		/// </summary>
		private void McAccident2EditForm_SizeChanged(object sender, EventArgs e)
		{
			UpdatePaneStyle();
		}

		/// <summary>
		/// Not cached, so every read builds a fresh EditorFlow with all the steps below, registered
		/// in source order.
		/// </summary>
		Ralvero.Common.UI.EditorFlow<McAccident2StatusInfo> Flow
		{
			get
			{
				// The flow is created over Seq.Status, so the x in lambdas such as x =>
				// x.FailureDetails is a McAccident2StatusInfo.
				var flow = new Ralvero.Common.UI.EditorFlow<McAccident2StatusInfo>(Seq.Status);

				// 装置情報エリア
				flow.AddConfigToCtl(() =>
				{
					ctrlMcInfo.Draw(Seq.Mc);

					lblStatus.Text = Info.State.Name();
					lblStatus.BackColor = Info.State.GetBackColor();
					lblStatus.ForeColor = Info.State.GetForeColor();
					lblClientCenter.Text = Request.ClientCenter;
					lblClientGroup.Text = Request.ClientGroup;
					lblClientName.Text = Request.ClientName;

					lblOccuredDate.Text = Info.OccuredDate.ToDateStr();
					lblFailureDowntime.Text = Info.FailureDowntime.ToHoursStr();

					lblRepairStartDate.Text = Info.RepairStartDate.ToDateStr();
					lblRecoveryCompletionDate.Text = Info.RecoveryCompletionDate.ToDateStr();
					lblProductionStartDate.Text = Info.ProductionStartDate.ToDateStr();

					// ResStr(1) is shown when documents exist and ResStr(2) when they do not.
					lblDocsExist.Text = Seq.DocsExist ? ResStr(1) : ResStr(2);
				});

				// 共通作業時間
				flow.AddConfigToCtl(() =>
				{
					var dgv = dgvStaffWork;
					// Two rows are created and only row 1 receives values. Row 0 is not written in
					// this step.
					dgv.RowCount = 2;

					dgv.ColumnHeadersVisible = false;
					dgv.InitColumnHeader(1);
					// 表示
					dgv[colWaiting, 1].Value = Status.StaffWaiting.ToHoursStr();
					dgv[colDiagnosis, 1].Value = Status.StaffDiagnosis.ToHoursStr();
					dgv[colRepair, 1].Value = Status.StaffRepair.ToHoursStr();
					dgv[colTestRun, 1].Value = Status.StaffTestRun.ToHoursStr();
					dgv[colCleanup, 1].Value = Status.StaffCleanup.ToHoursStr();

					// 再設定
					foreach (var cell in dgv.Rows[1].Cells.Cast<DataGridViewTextBoxCell>())
					{
						cell.ReadOnly = true;
						cell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
					}
				});

				// 障害状況
				flow.Add(() =>
				{
					// The operation list is filled in a step registered just before the binding of
					// the same combo box.
					cboOperation.Items.Set(McAccident2OperationTypeMixIn.GetAll(), x => x.Name());
				});

				// These three bindings ignore the flow's argument and read from Request, which
				// comes from Info rather than from the flow's status object.
				flow.Add(cboOperation, _ => Request.OpeType);
				flow.Add(txtSubject, _ => Request.Subject);
				flow.Add(txtNotices, _ => Request.Notices);

				// Each hours field uses a pair of steps: one formats the value with ToHoursStr for
				// display, and the other parses the text back on save.
				flow.AddConfigToCtl(() =>
				{
					txtRepairingTime.Text = Status.RepairingTime.ToHoursStr();
				});

				flow.AddCtlToConfig(() =>
				{
					// ToDbl gets McAccident2Info.InvalidHours as its fallback. For example,
					// entering "abc" would be handed to ToDbl with that value as the alternative
					// result.
					Status.RepairingTime = txtRepairingTime.Text.ToDbl(McAccident2Info.InvalidHours);
				});

				flow.AddConfigToCtl(() =>
				{
					txtProductionStopTime.Text = Status.ProductionStopTime.ToHoursStr();
				});

				flow.AddCtlToConfig(() =>
				{
					Status.ProductionStopTime = txtProductionStopTime.Text.ToDbl(McAccident2Info.InvalidHours);
				});

				flow.AddConfigToCtl(() =>
				{
					txtTotalHours.Text = Status.TotalHours.ToHoursStr();
				});

				flow.AddCtlToConfig(() =>
				{
					Status.TotalHours = txtTotalHours.Text.ToDbl(McAccident2Info.InvalidHours);
				});

				// Free-text fields bind directly to properties of the flow's status object.
				flow.Add(txtFailureDetails, x => x.FailureDetails);
				flow.Add(txtDefectiveParts, x => x.DefectiveParts);
				flow.Add(txtFailureCause, x => x.FailureCause);

				flow.Add(() =>
				{
					// As with the operation list, the specialty types are loaded in a step
					// registered ahead of the combo box binding.
					cboSpecialtyType.Items.Set(McAccident2SpecialtyTypeMixIn.GetAll(), x => x.Name());
				});

				flow.Add(cboSpecialtyType, x => x.SpecialtyType);

				flow.Add(txtRepairDetails, x => x.RepairDetails);
				flow.Add(txtRecurrencePreventions, x => x.RecurrencePreventions);
				flow.Add(txtRemarks, x => x.Remarks);

				flow.Add(() =>
				{
					// The pause reason items are registered before the binding. The panel holding
					// this combo box is shown only when the state needs a pause reason (see
					// below).
					cboPauseReason.Items.Set(McAccident2PauseReasonTypeMixIn.GetAll(), x => x.Name());
				});

				flow.Add(cboPauseReason, x => x.PauseReason);

				// 画面の設定変更
				flow.AddConfigToCtl(() =>
				{
					// The title is ResStr(3) in read-only mode and ResStr(4) in edit mode.
					this.Text = IsReadOnly ? ResStr(3) : ResStr(4);
					pnlPauseReason.Visible = Info.State.NeedPauseReason();
					
					// Exactly one of the two button panels is visible, depending on IsReadOnly.
					pnlEditBtns.Visible = IsReadOnly.Not();
					pnlReadOnlyBtns.Visible = IsReadOnly;
				});
				
				// 状態別の対応ボタン表示を行う
				flow.AddConfigToCtl(() =>
				{
					// The full set of controls this step manages. Anything here that is not listed
					// for the current state is hidden.
					var visiblePanels = new List<Control>()
					{
						pnlPaused,
						pnlRepairing,
						pnlRepaired,
						pnlCompleted,
						pnlRejected,
						pnlStartRepare,
						btnEdit
					};

					// Maps each state to its visible action controls. For example, Paused shows
					// pnlRepairing and pnlRepaired and hides pnlPaused, pnlCompleted, pnlRejected,
					// pnlStartRepare and btnEdit. btnEdit appears only for Canceled, and Completed
					// shows none of these controls.
					var visiblePanelsOfStatus = new Dictionary<McAccident2StateType, List<Control>>()
					{
						{
							McAccident2StateType.Issue, new List<Control>()
							{
								pnlRejected,
								pnlStartRepare,
							}
						},
						{
							McAccident2StateType.RepairStart, new List<Control>()
							{
								pnlPaused,
								pnlRepaired,
							}
						},
						{
							McAccident2StateType.Paused, new List<Control>()
							{
								pnlRepairing,
								pnlRepaired,
							}
						},
						{
							McAccident2StateType.Repaired, new List<Control>()
							{
								pnlPaused,
								pnlRepairing,
								pnlCompleted,
							}
						},
						{
							McAccident2StateType.Canceled, new List<Control>()
							{
								btnEdit
							}
						},
						{
							McAccident2StateType.Completed, new List<Control>()
							{
							}
						},
					};

					// A state with no entry in the map gets an empty list, so every managed
					// control ends up hidden.
					var visibleControls = visiblePanelsOfStatus.ValueOrDefault(Info.State)
						?? new List<Control>();

					visibleControls.ForEach( c =>
					{
						c.Visible = true;
					});

					// Except removes the shown controls from the full set, and the rest are hidden
					// explicitly. This clears visibility left over from an earlier state.
					visiblePanels.Except(visibleControls).ToList().ForEach( c =>
					{
						c.Visible = false;
					});
				});

				flow.AddConfigToCtl(() =>
				{
					// 抽出条件
					GetAllCtls(pnlBody).Where(c => c is Button || c is ComboBox).ToList().ForEach(x => x.Enabled = IsReadOnly.Not());
					// 抽出条件
					GetAllCtls(pnlBody).Where(c => c is TextBox).Cast<TextBox>().ToList().ForEach(x => x.ReadOnly = IsReadOnly);
				});
				
				// The caller gets a newly configured flow. Changes made to one returned flow do
				// not carry over to the next read of this property.
				return flow;
			}
		}
	}
}
