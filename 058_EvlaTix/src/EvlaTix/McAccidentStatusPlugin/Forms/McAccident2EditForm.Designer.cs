using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.McAccidentStatusPlugin.Properties;
using EvlaTix.McAccidentStatusPlugin.Forms;
using EvlaTix.McAccidentStatusPlugin.Ctrls;

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    partial class McAccident2EditForm :  KmDialogBase
    {
        #region ui-icomponents

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
		    System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McAccident2EditForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            this.pnlHeader = new System.Windows.Forms.Panel();
            this.ctrlMcInfo = new EvlaTix.McAccidentStatusPlugin.Ctrls.McAccident2McInfoCtrl();
            this.label1 = new System.Windows.Forms.Label();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlReadOnlyBtns = new System.Windows.Forms.Panel();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.panel4 = new System.Windows.Forms.Panel();
            this.pnlEditBtns = new System.Windows.Forms.Panel();
            this.pnlPaused = new System.Windows.Forms.Panel();
			this.panel16 = new System.Windows.Forms.Panel();
			this.btnPaused = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlRepairing = new System.Windows.Forms.Panel();
			this.panel14 = new System.Windows.Forms.Panel();
			this.btnRepairing = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlRepaired = new System.Windows.Forms.Panel();
			this.panel12 = new System.Windows.Forms.Panel();
			this.btnRepaired = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlCompleted = new System.Windows.Forms.Panel();
			this.panel10 = new System.Windows.Forms.Panel();
			this.btnCompleted = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlRejected = new System.Windows.Forms.Panel();
			this.panel6 = new System.Windows.Forms.Panel();
			this.btnRejected = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlStartRepare = new System.Windows.Forms.Panel();
			this.panel8 = new System.Windows.Forms.Panel();
			this.btnStartRepaire = new EvlaTix.KMLib.Controls.KmButton();
			this.panel2 = new System.Windows.Forms.Panel();
            this.btnSave = new EvlaTix.KMLib.Controls.KmButton();
            this.panel5 = new System.Windows.Forms.Panel();
			this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.pnlBody = new System.Windows.Forms.Panel();
			this.tableLayout = new System.Windows.Forms.TableLayoutPanel();
			this.pnlRightPane = new System.Windows.Forms.Panel();
			this.pnlPauseReason = new Ralvero.Common.UI.LinerPanel();
			this.cboPauseReason = new System.Windows.Forms.ComboBox();
			this.panel53 = new System.Windows.Forms.Panel();
			this.linerPanel37 = new Ralvero.Common.UI.LinerPanel();
			this.txtRemarks = new System.Windows.Forms.TextBox();
			this.panel51 = new System.Windows.Forms.Panel();
			this.linerPanel35 = new Ralvero.Common.UI.LinerPanel();
			this.txtRepairDetails = new System.Windows.Forms.TextBox();
			this.panel50 = new System.Windows.Forms.Panel();
			this.linerPanel36 = new Ralvero.Common.UI.LinerPanel();
			this.txtRecurrencePreventions = new System.Windows.Forms.TextBox();
			this.panel49 = new System.Windows.Forms.Panel();
			this.linerPanel34 = new Ralvero.Common.UI.LinerPanel();
			this.cboSpecialtyType = new System.Windows.Forms.ComboBox();
			this.panel47 = new System.Windows.Forms.Panel();
			this.linerPanel33 = new Ralvero.Common.UI.LinerPanel();
			this.txtFailureCause = new System.Windows.Forms.TextBox();
			this.panel46 = new System.Windows.Forms.Panel();
			this.linerPanel32 = new Ralvero.Common.UI.LinerPanel();
			this.txtDefectiveParts = new System.Windows.Forms.TextBox();
			this.panel45 = new System.Windows.Forms.Panel();
			this.linerPanel31 = new Ralvero.Common.UI.LinerPanel();
			this.txtFailureDetails = new System.Windows.Forms.TextBox();
			this.pnlLeftPane = new System.Windows.Forms.Panel();
			this.linerPanel30 = new Ralvero.Common.UI.LinerPanel();
			this.lblDocsExist = new System.Windows.Forms.Label();
			this.panel22 = new System.Windows.Forms.Panel();
			this.btnRegistDocs = new EvlaTix.KMLib.Controls.KmButton();
			this.panel33 = new System.Windows.Forms.Panel();
			this.panel32 = new System.Windows.Forms.Panel();
			this.linerPanel29 = new Ralvero.Common.UI.LinerPanel();
			this.dgvStaffWork = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.colWaiting = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.colDiagnosis = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.colRepair = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.colTestRun = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.colCleanup = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.panel41 = new System.Windows.Forms.Panel();
			this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
			this.btnAutoTotalHours = new EvlaTix.KMLib.Controls.KmButton();
			this.panel40 = new System.Windows.Forms.Panel();
			this.txtTotalHours = new System.Windows.Forms.TextBox();
			this.panel42 = new System.Windows.Forms.Panel();
			this.linerPanel27 = new Ralvero.Common.UI.LinerPanel();
			this.btnStaffWork = new EvlaTix.KMLib.Controls.KmButton();
			this.panel44 = new System.Windows.Forms.Panel();
			this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
			this.tableLayoutPanel6 = new System.Windows.Forms.TableLayoutPanel();
			this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel46 = new Ralvero.Common.UI.LinerPanel();
			this.lblProductionStartDate = new System.Windows.Forms.Label();
			this.btnProductionStartDate = new EvlaTix.KMLib.Controls.KmButton();
			this.linerPanel14 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel21 = new Ralvero.Common.UI.LinerPanel();
			this.txtProductionStopTime = new System.Windows.Forms.TextBox();
			this.panel39 = new System.Windows.Forms.Panel();
			this.panel21 = new System.Windows.Forms.Panel();
			this.panel20 = new System.Windows.Forms.Panel();
			this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
			this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
			this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel45 = new Ralvero.Common.UI.LinerPanel();
			this.lblRecoveryCompletionDate = new System.Windows.Forms.Label();
			this.btnRecoveryCompletionDate = new EvlaTix.KMLib.Controls.KmButton();
			this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
			this.panel38 = new System.Windows.Forms.Panel();
			this.panel19 = new System.Windows.Forms.Panel();
			this.panel17 = new System.Windows.Forms.Panel();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel44 = new Ralvero.Common.UI.LinerPanel();
			this.lblRepairStartDate = new System.Windows.Forms.Label();
			this.btnRepairStartDate = new EvlaTix.KMLib.Controls.KmButton();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel28 = new Ralvero.Common.UI.LinerPanel();
			this.btnAutoRepairingTime = new EvlaTix.KMLib.Controls.KmButton();
			this.panel43 = new System.Windows.Forms.Panel();
			this.txtRepairingTime = new System.Windows.Forms.TextBox();
			this.panel37 = new System.Windows.Forms.Panel();
			this.panel15 = new System.Windows.Forms.Panel();
			this.panel11 = new System.Windows.Forms.Panel();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.tableLayoutPanel5 = new System.Windows.Forms.TableLayoutPanel();
			this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel43 = new Ralvero.Common.UI.LinerPanel();
			this.lblOccuredDate = new System.Windows.Forms.Label();
			this.btnOccuredDate = new EvlaTix.KMLib.Controls.KmButton();
			this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel20 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel47 = new Ralvero.Common.UI.LinerPanel();
			this.lblFailureDowntime = new System.Windows.Forms.Label();
			this.panel36 = new System.Windows.Forms.Panel();
			this.panel9 = new System.Windows.Forms.Panel();
			this.panel24 = new System.Windows.Forms.Panel();
			this.linerPanel22 = new Ralvero.Common.UI.LinerPanel();
			this.txtNotices = new System.Windows.Forms.TextBox();
			this.panel23 = new System.Windows.Forms.Panel();
			this.panel31 = new System.Windows.Forms.Panel();
			this.linerPanel23 = new Ralvero.Common.UI.LinerPanel();
			this.txtSubject = new System.Windows.Forms.TextBox();
			this.panel25 = new System.Windows.Forms.Panel();
			this.panel30 = new System.Windows.Forms.Panel();
			this.linerPanel25 = new Ralvero.Common.UI.LinerPanel();
			this.cboOperation = new System.Windows.Forms.ComboBox();
			this.panel29 = new System.Windows.Forms.Panel();
			this.panel28 = new System.Windows.Forms.Panel();
			this.linerPanel15 = new Ralvero.Common.UI.LinerPanel();
			this.tableLayoutPanel4 = new System.Windows.Forms.TableLayoutPanel();
			this.linerPanel16 = new Ralvero.Common.UI.LinerPanel();
			this.lblClientName = new System.Windows.Forms.Label();
			this.linerPanel17 = new Ralvero.Common.UI.LinerPanel();
			this.lblClientCenter = new System.Windows.Forms.Label();
			this.linerPanel18 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel19 = new Ralvero.Common.UI.LinerPanel();
			this.lblClientGroup = new System.Windows.Forms.Label();
			this.panel7 = new System.Windows.Forms.Panel();
			this.textBox12 = new System.Windows.Forms.TextBox();
			this.label5 = new System.Windows.Forms.Label();
			this.linerPanel38 = new Ralvero.Common.UI.LinerPanel();
			this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
			this.linerPanel39 = new Ralvero.Common.UI.LinerPanel();
			this.label2 = new System.Windows.Forms.Label();
			this.linerPanel40 = new Ralvero.Common.UI.LinerPanel();
			this.label3 = new System.Windows.Forms.Label();
			this.linerPanel41 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel42 = new Ralvero.Common.UI.LinerPanel();
			this.label4 = new System.Windows.Forms.Label();
			this.panel1 = new System.Windows.Forms.Panel();
			this.textBox1 = new System.Windows.Forms.TextBox();
			this.label6 = new System.Windows.Forms.Label();
			this.panel26 = new System.Windows.Forms.Panel();
			this.linerPanel24 = new Ralvero.Common.UI.LinerPanel();
			this.lblStatus = new System.Windows.Forms.Label();
			this.panel27 = new System.Windows.Forms.Panel();
			this.linerPanel26 = new Ralvero.Common.UI.LinerPanel();
			this.panel18 = new System.Windows.Forms.Panel();
			this.pnlMenu.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlHeader.SuspendLayout();
			this.pnlReadOnlyBtns.SuspendLayout();
			this.pnlEditBtns.SuspendLayout();
			this.pnlPaused.SuspendLayout();
			this.pnlRepairing.SuspendLayout();
			this.pnlRepaired.SuspendLayout();
			this.pnlCompleted.SuspendLayout();
			this.pnlRejected.SuspendLayout();
			this.pnlStartRepare.SuspendLayout();
			this.pnlBody.SuspendLayout();
			this.tableLayout.SuspendLayout();
			this.pnlRightPane.SuspendLayout();
			this.pnlPauseReason.SuspendLayout();
			this.linerPanel37.SuspendLayout();
			this.linerPanel35.SuspendLayout();
			this.linerPanel36.SuspendLayout();
			this.linerPanel34.SuspendLayout();
			this.linerPanel33.SuspendLayout();
			this.linerPanel32.SuspendLayout();
			this.linerPanel31.SuspendLayout();
			this.pnlLeftPane.SuspendLayout();
			this.linerPanel30.SuspendLayout();
			this.panel32.SuspendLayout();
			this.linerPanel29.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvStaffWork)).BeginInit();
			this.linerPanel11.SuspendLayout();
			this.linerPanel27.SuspendLayout();
			this.linerPanel12.SuspendLayout();
			this.tableLayoutPanel6.SuspendLayout();
			this.linerPanel13.SuspendLayout();
			this.linerPanel46.SuspendLayout();
			this.linerPanel14.SuspendLayout();
			this.linerPanel21.SuspendLayout();
			this.linerPanel6.SuspendLayout();
			this.tableLayoutPanel3.SuspendLayout();
			this.linerPanel7.SuspendLayout();
			this.linerPanel45.SuspendLayout();
			this.linerPanel8.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.tableLayoutPanel2.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.linerPanel44.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel5.SuspendLayout();
			this.linerPanel28.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.tableLayoutPanel5.SuspendLayout();
			this.linerPanel9.SuspendLayout();
			this.linerPanel43.SuspendLayout();
			this.linerPanel10.SuspendLayout();
			this.linerPanel20.SuspendLayout();
			this.linerPanel47.SuspendLayout();
			this.linerPanel22.SuspendLayout();
			this.linerPanel23.SuspendLayout();
			this.linerPanel25.SuspendLayout();
			this.linerPanel15.SuspendLayout();
			this.tableLayoutPanel4.SuspendLayout();
			this.linerPanel16.SuspendLayout();
			this.linerPanel17.SuspendLayout();
			this.linerPanel18.SuspendLayout();
			this.linerPanel19.SuspendLayout();
			this.panel7.SuspendLayout();
			this.linerPanel38.SuspendLayout();
			this.tableLayoutPanel1.SuspendLayout();
			this.linerPanel39.SuspendLayout();
			this.linerPanel40.SuspendLayout();
			this.linerPanel41.SuspendLayout();
			this.linerPanel42.SuspendLayout();
			this.panel1.SuspendLayout();
			this.linerPanel24.SuspendLayout();
            this.linerPanel26.SuspendLayout();
            this.SuspendLayout();

			// 
			// pnlMenu
			// 
            this.pnlMenu.Controls.Add(this.pnlReadOnlyBtns);
			this.pnlMenu.Controls.Add(this.pnlEditBtns);
			this.pnlMenu.Location = new System.Drawing.Point(0, 901);
			this.pnlMenu.Size = new System.Drawing.Size(1384, 40);
			// 
			// pnlMain
			// 
            this.pnlMain.AutoSize = true;
            this.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMain.Controls.Add(this.pnlBody);
			this.pnlMain.Controls.Add(this.pnlHeader);
			this.pnlMain.Size = new System.Drawing.Size(1384, 893);
			// 
			// pnlHeader
			// 
            this.pnlHeader.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.pnlHeader.Controls.Add(this.ctrlMcInfo);
            this.pnlHeader.Controls.Add(this.label1);
            this.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeader.Location = new System.Drawing.Point(0, 0);
            this.pnlHeader.Name = "pnlHeader";
            this.pnlHeader.Size = new System.Drawing.Size(1384, 100);
            this.pnlHeader.TabIndex = 6;
            // 
            // ctrlMcInfo
            // 
            this.ctrlMcInfo.AutoSize = true;
            this.ctrlMcInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcInfo.IsAllDisplayed = true;
            this.ctrlMcInfo.Location = new System.Drawing.Point(100, 0);
            this.ctrlMcInfo.MinimumSize = new System.Drawing.Size(600, 0);
            this.ctrlMcInfo.Name = "ctrlMcInfo";
            this.ctrlMcInfo.Size = new System.Drawing.Size(1284, 100);
            this.ctrlMcInfo.TabIndex = 1;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Left;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(100, 100);
            this.label1.TabIndex = 0;
            this.label1.Text = "||対象設備||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // btnClose
            // 
            this.btnClose.AutoSize = true;
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClose.Location = new System.Drawing.Point(110, 0);
            this.btnClose.MinimumSize = new System.Drawing.Size(100, 0);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(100, 36);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.None;
            this.btnClose.TabIndex = 6;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);

			// 
			// pnlReadOnlyBtns
			// 
            this.pnlReadOnlyBtns.AutoSize = true;
            this.pnlReadOnlyBtns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlReadOnlyBtns.Controls.Add(this.btnEdit);
            this.pnlReadOnlyBtns.Controls.Add(this.panel4);
            this.pnlReadOnlyBtns.Controls.Add(this.btnClose);
            this.pnlReadOnlyBtns.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlReadOnlyBtns.Location = new System.Drawing.Point(277, 2);
            this.pnlReadOnlyBtns.Name = "pnlReadOnlyBtns";
            this.pnlReadOnlyBtns.Size = new System.Drawing.Size(210, 36);
            this.pnlReadOnlyBtns.TabIndex = 8;
            // 
            // btnEdit
            // 
            this.btnEdit.AutoSize = true;
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEdit.Location = new System.Drawing.Point(0, 0);
            this.btnEdit.MinimumSize = new System.Drawing.Size(100, 0);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(100, 36);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.None;
            this.btnEdit.TabIndex = 8;
            this.btnEdit.Text = "||編集||";
            this.btnEdit.UseVisualStyleBackColor = true;
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel4.Location = new System.Drawing.Point(100, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(10, 36);
            this.panel4.TabIndex = 9;

			// 
			// pnlEditBtns
			// 
            this.pnlEditBtns.AutoSize = true;
            this.pnlEditBtns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlEditBtns.Controls.Add(this.pnlPaused);
            this.pnlEditBtns.Controls.Add(this.pnlRepairing);
            this.pnlEditBtns.Controls.Add(this.pnlRepaired);
            this.pnlEditBtns.Controls.Add(this.pnlCompleted);
            this.pnlEditBtns.Controls.Add(this.pnlRejected);
            this.pnlEditBtns.Controls.Add(this.pnlStartRepare);
            this.pnlEditBtns.Controls.Add(this.panel2);
			this.pnlEditBtns.Controls.Add(this.btnSave);
            this.pnlEditBtns.Controls.Add(this.panel5);
            this.pnlEditBtns.Controls.Add(this.btnCancel);
            this.pnlEditBtns.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlEditBtns.Location = new System.Drawing.Point(487, 2);
            this.pnlEditBtns.Name = "pnlEditBtns";
            this.pnlEditBtns.Size = new System.Drawing.Size(895, 36);
            this.pnlEditBtns.TabIndex = 9;
			// 
			// pnlPaused
			// 
            this.pnlPaused.AutoSize = true;
			this.pnlPaused.Controls.Add(this.panel16);
			this.pnlPaused.Controls.Add(this.btnPaused);
			this.pnlPaused.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlPaused.Location = new System.Drawing.Point(0, 0);
			this.pnlPaused.Name = "pnlPaused";
			this.pnlPaused.Size = new System.Drawing.Size(110, 36);
			this.pnlPaused.TabIndex = 22;
			// 
			// panel16
			// 
			this.panel16.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel16.Location = new System.Drawing.Point(0, 0);
			this.panel16.Name = "panel16";
			this.panel16.Size = new System.Drawing.Size(10, 36);
			this.panel16.TabIndex = 15;
			// 
			// btnPaused
			// 
			this.btnPaused.AutoSize = true;
			this.btnPaused.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPaused.BackgroundImage")));
			this.btnPaused.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnPaused.BackgroundSize = 0;
			this.btnPaused.DisabledImage = null;
			this.btnPaused.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnPaused.EnabledImage = null;
			this.btnPaused.FillColor = System.Drawing.Color.Transparent;
			this.btnPaused.FillColor2 = System.Drawing.Color.Transparent;
			this.btnPaused.Location = new System.Drawing.Point(10, 0);
			this.btnPaused.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnPaused.Name = "btnPaused";
			this.btnPaused.Size = new System.Drawing.Size(100, 36);
			this.btnPaused.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnPaused.TabIndex = 16;
			this.btnPaused.Text = "||中断||";
			this.btnPaused.UseVisualStyleBackColor = true;
			this.btnPaused.Click += new System.EventHandler(this.btnPaused_Click);
			// 
			// pnlRepairing
			// 
            this.pnlRepairing.AutoSize = true;
			this.pnlRepairing.Controls.Add(this.panel14);
			this.pnlRepairing.Controls.Add(this.btnRepairing);
			this.pnlRepairing.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlRepairing.Location = new System.Drawing.Point(110, 0);
			this.pnlRepairing.Name = "pnlRepairing";
			this.pnlRepairing.Size = new System.Drawing.Size(110, 36);
			this.pnlRepairing.TabIndex = 21;
			// 
			// panel14
			// 
			this.panel14.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel14.Location = new System.Drawing.Point(0, 0);
			this.panel14.Name = "panel14";
			this.panel14.Size = new System.Drawing.Size(10, 36);
			this.panel14.TabIndex = 15;
			// 
			// btnRepairing
			// 
			this.btnRepairing.AutoSize = true;
			this.btnRepairing.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRepairing.BackgroundImage")));
			this.btnRepairing.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnRepairing.BackgroundSize = 0;
			this.btnRepairing.DisabledImage = null;
			this.btnRepairing.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnRepairing.EnabledImage = null;
			this.btnRepairing.FillColor = System.Drawing.Color.Transparent;
			this.btnRepairing.FillColor2 = System.Drawing.Color.Transparent;
			this.btnRepairing.Location = new System.Drawing.Point(10, 0);
			this.btnRepairing.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnRepairing.Name = "btnRepairing";
			this.btnRepairing.Size = new System.Drawing.Size(100, 36);
			this.btnRepairing.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnRepairing.TabIndex = 16;
			this.btnRepairing.Text = "||修理中||";
			this.btnRepairing.UseVisualStyleBackColor = true;
			this.btnRepairing.Click += new System.EventHandler(this.btnRepairing_Click);
			// 
			// pnlRepaired
			// 
            this.pnlRepaired.AutoSize = true;
			this.pnlRepaired.Controls.Add(this.panel12);
			this.pnlRepaired.Controls.Add(this.btnRepaired);
			this.pnlRepaired.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlRepaired.Location = new System.Drawing.Point(220, 0);
			this.pnlRepaired.Name = "pnlRepaired";
			this.pnlRepaired.Size = new System.Drawing.Size(110, 36);
			this.pnlRepaired.TabIndex = 20;
			// 
			// panel12
			// 
			this.panel12.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel12.Location = new System.Drawing.Point(0, 0);
			this.panel12.Name = "panel12";
			this.panel12.Size = new System.Drawing.Size(10, 36);
			this.panel12.TabIndex = 15;
			// 
			// btnRepaired
			// 
			this.btnRepaired.AutoSize = true;
			this.btnRepaired.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRepaired.BackgroundImage")));
			this.btnRepaired.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnRepaired.BackgroundSize = 0;
			this.btnRepaired.DisabledImage = null;
			this.btnRepaired.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnRepaired.EnabledImage = null;
			this.btnRepaired.FillColor = System.Drawing.Color.Transparent;
			this.btnRepaired.FillColor2 = System.Drawing.Color.Transparent;
			this.btnRepaired.Location = new System.Drawing.Point(10, 0);
			this.btnRepaired.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnRepaired.Name = "btnRepaired";
			this.btnRepaired.Size = new System.Drawing.Size(100, 36);
			this.btnRepaired.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnRepaired.TabIndex = 16;
			this.btnRepaired.Text = "||修理済||";
			this.btnRepaired.UseVisualStyleBackColor = true;
			this.btnRepaired.Click += new System.EventHandler(this.btnRepaired_Click);
			// 
			// pnlCompleted
			// 
            this.pnlCompleted.AutoSize = true;
			this.pnlCompleted.Controls.Add(this.panel10);
			this.pnlCompleted.Controls.Add(this.btnCompleted);
			this.pnlCompleted.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlCompleted.Location = new System.Drawing.Point(330, 0);
			this.pnlCompleted.Name = "pnlCompleted";
			this.pnlCompleted.Size = new System.Drawing.Size(110, 36);
			this.pnlCompleted.TabIndex = 19;
			// 
			// panel10
			// 
			this.panel10.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel10.Location = new System.Drawing.Point(0, 0);
			this.panel10.Name = "panel10";
			this.panel10.Size = new System.Drawing.Size(10, 36);
			this.panel10.TabIndex = 15;
			// 
			// btnCompleted
			// 
			this.btnCompleted.AutoSize = true;
			this.btnCompleted.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCompleted.BackgroundImage")));
			this.btnCompleted.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnCompleted.BackgroundSize = 0;
			this.btnCompleted.DisabledImage = null;
			this.btnCompleted.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnCompleted.EnabledImage = null;
			this.btnCompleted.FillColor = System.Drawing.Color.Transparent;
			this.btnCompleted.FillColor2 = System.Drawing.Color.Transparent;
			this.btnCompleted.Location = new System.Drawing.Point(10, 0);
			this.btnCompleted.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnCompleted.Name = "btnCompleted";
			this.btnCompleted.Size = new System.Drawing.Size(100, 36);
			this.btnCompleted.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnCompleted.TabIndex = 16;
			this.btnCompleted.Text = "||完了||";
			this.btnCompleted.UseVisualStyleBackColor = true;
			this.btnCompleted.Click += new System.EventHandler(this.btnCompleted_Click);
			// 
			// pnlRejected
			// 
            this.pnlRejected.AutoSize = true;
			this.pnlRejected.Controls.Add(this.panel6);
			this.pnlRejected.Controls.Add(this.btnRejected);
			this.pnlRejected.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlRejected.Location = new System.Drawing.Point(440, 0);
			this.pnlRejected.Name = "pnlRejected";
			this.pnlRejected.Size = new System.Drawing.Size(110, 36);
			this.pnlRejected.TabIndex = 18;
			// 
			// panel6
			// 
			this.panel6.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel6.Location = new System.Drawing.Point(0, 0);
			this.panel6.Name = "panel6";
			this.panel6.Size = new System.Drawing.Size(10, 36);
			this.panel6.TabIndex = 15;
			// 
			// btnRejected
			// 
			this.btnRejected.AutoSize = true;
			this.btnRejected.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRejected.BackgroundImage")));
			this.btnRejected.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnRejected.BackgroundSize = 0;
			this.btnRejected.DisabledImage = null;
			this.btnRejected.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnRejected.EnabledImage = null;
			this.btnRejected.FillColor = System.Drawing.Color.Transparent;
			this.btnRejected.FillColor2 = System.Drawing.Color.Transparent;
			this.btnRejected.Location = new System.Drawing.Point(10, 0);
			this.btnRejected.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnRejected.Name = "btnRejected";
			this.btnRejected.Size = new System.Drawing.Size(100, 36);
			this.btnRejected.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnRejected.TabIndex = 16;
			this.btnRejected.Text = "||却下||";
			this.btnRejected.UseVisualStyleBackColor = true;
			this.btnRejected.Click += new System.EventHandler(this.btnRejected_Click);
			// 
			// pnlStartRepare
			// 
            this.pnlStartRepare.AutoSize = true;
			this.pnlStartRepare.Controls.Add(this.panel8);
			this.pnlStartRepare.Controls.Add(this.btnStartRepaire);
			this.pnlStartRepare.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlStartRepare.Location = new System.Drawing.Point(550, 0);
			this.pnlStartRepare.Name = "pnlStartRepare";
			this.pnlStartRepare.Size = new System.Drawing.Size(110, 36);
			this.pnlStartRepare.TabIndex = 17;
			// 
			// panel8
			// 
			this.panel8.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel8.Location = new System.Drawing.Point(0, 0);
			this.panel8.Name = "panel8";
			this.panel8.Size = new System.Drawing.Size(10, 36);
			this.panel8.TabIndex = 15;
			// 
			// btnStartRepaire
			// 
			this.btnStartRepaire.AutoSize = true;
			this.btnStartRepaire.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnStartRepaire.BackgroundImage")));
			this.btnStartRepaire.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnStartRepaire.BackgroundSize = 0;
			this.btnStartRepaire.DisabledImage = null;
			this.btnStartRepaire.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnStartRepaire.EnabledImage = null;
			this.btnStartRepaire.FillColor = System.Drawing.Color.Transparent;
			this.btnStartRepaire.FillColor2 = System.Drawing.Color.Transparent;
			this.btnStartRepaire.Location = new System.Drawing.Point(10, 0);
			this.btnStartRepaire.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnStartRepaire.Name = "btnStartRepaire";
			this.btnStartRepaire.Size = new System.Drawing.Size(100, 36);
			this.btnStartRepaire.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnStartRepaire.TabIndex = 16;
			this.btnStartRepaire.Text = "||修理開始||";
			this.btnStartRepaire.UseVisualStyleBackColor = true;
			this.btnStartRepaire.Click += new System.EventHandler(this.btnStartRepaire_Click);

			// 
			// panel2
			// 
			this.panel2.Dock = System.Windows.Forms.DockStyle.Right;
			this.panel2.Location = new System.Drawing.Point(660, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(25, 36);
			this.panel2.TabIndex = 8;
			// 
			// btnSave
			// 
            this.btnSave.AutoSize = true;
			this.btnSave.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSave.BackgroundImage")));
			this.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSave.BackgroundSize = 0;
			this.btnSave.DisabledImage = null;
			this.btnSave.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnSave.EnabledImage = null;
			this.btnSave.FillColor = System.Drawing.Color.Transparent;
			this.btnSave.FillColor2 = System.Drawing.Color.Transparent;
			this.btnSave.Location = new System.Drawing.Point(685, 0);
			this.btnSave.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnSave.Name = "btnSave";
			this.btnSave.Size = new System.Drawing.Size(100, 36);
			this.btnSave.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnSave.TabIndex = 6;
			this.btnSave.Text = "||保存||";
			this.btnSave.UseVisualStyleBackColor = true;
			this.btnSave.Click += new System.EventHandler(this.btnSave_Click);

			// 
			// panel5
			// 
			this.panel5.Dock = System.Windows.Forms.DockStyle.Right;
			this.panel5.Location = new System.Drawing.Point(785, 0);
			this.panel5.Name = "panel5";
			this.panel5.Size = new System.Drawing.Size(10, 36);
			this.panel5.TabIndex = 5;
			// 
			// btnCancel
			// 
            this.btnCancel.AutoSize = true;
			this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
			this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnCancel.BackgroundSize = 0;
			this.btnCancel.DisabledImage = null;
			this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnCancel.EnabledImage = null;
			this.btnCancel.FillColor = System.Drawing.Color.Transparent;
			this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
			this.btnCancel.Location = new System.Drawing.Point(795, 0);
			this.btnCancel.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(100, 36);
			this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnCancel.TabIndex = 7;
			this.btnCancel.Text = "||キャンセル||";
			this.btnCancel.UseVisualStyleBackColor = true;
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			//
			// pnlBody
			// 
            this.pnlBody.Controls.Add(this.tableLayout);
            this.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlBody.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlBody.Location = new System.Drawing.Point(0, 100);
            this.pnlBody.Name = "pnlBody";
			this.pnlBody.Padding = new System.Windows.Forms.Padding(3);
            this.pnlBody.Size = new System.Drawing.Size(1384, 793);
            this.pnlBody.TabIndex = 43;
			// 
            // tableLayout
            // 
            this.tableLayout.ColumnCount = 3;
            this.tableLayout.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayout.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10F));
            this.tableLayout.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00001F));
            this.tableLayout.Controls.Add(this.pnlRightPane, 2, 0);
            this.tableLayout.Controls.Add(this.pnlLeftPane, 0, 0);
            this.tableLayout.Controls.Add(this.linerPanel26, 1, 0);
            this.tableLayout.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayout.Location = new System.Drawing.Point(3, 3);
            this.tableLayout.Name = "tableLayout";
            this.tableLayout.RowCount = 1;
            this.tableLayout.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayout.Size = new System.Drawing.Size(1378, 787);
            this.tableLayout.TabIndex = 7;
			// 
			// pnlRightPane
			// 
			this.pnlRightPane.AutoScroll = true;
			this.pnlRightPane.Controls.Add(this.pnlPauseReason);
			this.pnlRightPane.Controls.Add(this.panel53);
			this.pnlRightPane.Controls.Add(this.linerPanel37);
			this.pnlRightPane.Controls.Add(this.panel51);
			this.pnlRightPane.Controls.Add(this.linerPanel35);
			this.pnlRightPane.Controls.Add(this.panel50);
			this.pnlRightPane.Controls.Add(this.linerPanel36);
			this.pnlRightPane.Controls.Add(this.panel49);
			this.pnlRightPane.Controls.Add(this.linerPanel34);
			this.pnlRightPane.Controls.Add(this.panel47);
			this.pnlRightPane.Controls.Add(this.linerPanel33);
			this.pnlRightPane.Controls.Add(this.panel46);
			this.pnlRightPane.Controls.Add(this.linerPanel32);
			this.pnlRightPane.Controls.Add(this.panel45);
			this.pnlRightPane.Controls.Add(this.linerPanel31);
			this.pnlRightPane.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlRightPane.Location = new System.Drawing.Point(696, 3);
			this.pnlRightPane.Name = "pnlRightPane";
			this.pnlRightPane.Padding = new System.Windows.Forms.Padding(0, 0, 3, 0);
			this.pnlRightPane.Size = new System.Drawing.Size(679, 781);
			this.pnlRightPane.TabIndex = 36;
			// 
			// pnlPauseReason
			// 
			this.pnlPauseReason.Controls.Add(this.cboPauseReason);
			this.pnlPauseReason.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlPauseReason.Header.FontSize = 0F;
			this.pnlPauseReason.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.pnlPauseReason.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.pnlPauseReason.Header.Text = "||中断理由||";
			this.pnlPauseReason.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlPauseReason.Header.Visible = true;
			this.pnlPauseReason.Header.Width = 140;
			this.pnlPauseReason.Location = new System.Drawing.Point(0, 552);
			this.pnlPauseReason.Name = "pnlPauseReason";
			this.pnlPauseReason.Size = new System.Drawing.Size(676, 32);
			this.pnlPauseReason.TabIndex = 76;
			this.pnlPauseReason.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.pnlPauseReason.UnderlineVisible = false;
			// 
			// cboPauseReason
			// 
			this.cboPauseReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboPauseReason.FormattingEnabled = true;
			this.pnlPauseReason.SetHorizontalDock(this.cboPauseReason, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboPauseReason.Location = new System.Drawing.Point(140, 5);
			this.cboPauseReason.Name = "cboPauseReason";
			this.cboPauseReason.Size = new System.Drawing.Size(200, 23);
			this.cboPauseReason.TabIndex = 31;
			this.pnlPauseReason.SetVerticalDock(this.cboPauseReason, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboPauseReason.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel53
			// 
			this.panel53.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel53.Location = new System.Drawing.Point(0, 542);
			this.panel53.Name = "panel53";
			this.panel53.Size = new System.Drawing.Size(676, 10);
			this.panel53.TabIndex = 77;
			// 
			// linerPanel37
			// 
			this.linerPanel37.Controls.Add(this.txtRemarks);
			this.linerPanel37.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel37.Header.FontSize = 0F;
			this.linerPanel37.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel37.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel37.Header.Text = "||備考||";
			this.linerPanel37.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel37.Header.Visible = true;
			this.linerPanel37.Header.Width = 140;
			this.linerPanel37.Location = new System.Drawing.Point(0, 392);
			this.linerPanel37.Name = "linerPanel37";
			this.linerPanel37.Size = new System.Drawing.Size(676, 150);
			this.linerPanel37.TabIndex = 75;
			this.linerPanel37.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel37.UnderlineVisible = false;
			// 
			// txtRemarks
			// 
			this.linerPanel37.SetHorizontalDock(this.txtRemarks, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtRemarks.Location = new System.Drawing.Point(140, 0);
			this.txtRemarks.Multiline = true;
			this.txtRemarks.Name = "txtRemarks";
			this.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.txtRemarks.Size = new System.Drawing.Size(536, 150);
			this.txtRemarks.TabIndex = 29;
			this.linerPanel37.SetVerticalDock(this.txtRemarks, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.txtRemarks.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel51
			// 
			this.panel51.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel51.Location = new System.Drawing.Point(0, 382);
			this.panel51.Name = "panel51";
			this.panel51.Size = new System.Drawing.Size(676, 10);
			this.panel51.TabIndex = 74;
			// 
			// linerPanel35
			// 
			this.linerPanel35.Controls.Add(this.txtRepairDetails);
			this.linerPanel35.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel35.Header.FontSize = 0F;
			this.linerPanel35.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel35.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel35.Header.Text = "||再発 及び 現場PM依頼事項||";
			this.linerPanel35.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel35.Header.Visible = true;
			this.linerPanel35.Header.Width = 140;
			this.linerPanel35.Location = new System.Drawing.Point(0, 322);
			this.linerPanel35.Name = "linerPanel35";
			this.linerPanel35.Size = new System.Drawing.Size(676, 60);
			this.linerPanel35.TabIndex = 71;
			this.linerPanel35.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel35.UnderlineVisible = false;
			// 
			// txtRepairDetails
			// 
			this.linerPanel35.SetHorizontalDock(this.txtRepairDetails, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtRepairDetails.Location = new System.Drawing.Point(140, 0);
			this.txtRepairDetails.Multiline = true;
			this.txtRepairDetails.Name = "txtRepairDetails";
			this.txtRepairDetails.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.txtRepairDetails.Size = new System.Drawing.Size(536, 60);
			this.txtRepairDetails.TabIndex = 29;
			this.linerPanel35.SetVerticalDock(this.txtRepairDetails, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.txtRepairDetails.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel50
			// 
			this.panel50.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel50.Location = new System.Drawing.Point(0, 312);
			this.panel50.Name = "panel50";
			this.panel50.Size = new System.Drawing.Size(676, 10);
			this.panel50.TabIndex = 72;
			// 
			// linerPanel36
			// 
			this.linerPanel36.Controls.Add(this.txtRecurrencePreventions);
			this.linerPanel36.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel36.Header.FontSize = 0F;
			this.linerPanel36.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel36.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel36.Header.Text = "||修理内容||";
			this.linerPanel36.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel36.Header.Visible = true;
			this.linerPanel36.Header.Width = 140;
			this.linerPanel36.Location = new System.Drawing.Point(0, 252);
			this.linerPanel36.Name = "linerPanel36";
			this.linerPanel36.Size = new System.Drawing.Size(676, 60);
			this.linerPanel36.TabIndex = 73;
			this.linerPanel36.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel36.UnderlineVisible = false;
			// 
			// txtRecurrencePreventions
			// 
			this.linerPanel36.SetHorizontalDock(this.txtRecurrencePreventions, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtRecurrencePreventions.Location = new System.Drawing.Point(140, 0);
			this.txtRecurrencePreventions.Multiline = true;
			this.txtRecurrencePreventions.Name = "txtRecurrencePreventions";
			this.txtRecurrencePreventions.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.txtRecurrencePreventions.Size = new System.Drawing.Size(536, 60);
			this.txtRecurrencePreventions.TabIndex = 29;
			this.linerPanel36.SetVerticalDock(this.txtRecurrencePreventions, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.txtRecurrencePreventions.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel49
			// 
			this.panel49.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel49.Location = new System.Drawing.Point(0, 242);
			this.panel49.Name = "panel49";
			this.panel49.Size = new System.Drawing.Size(676, 10);
			this.panel49.TabIndex = 70;
			// 
			// linerPanel34
			// 
			this.linerPanel34.Controls.Add(this.cboSpecialtyType);
			this.linerPanel34.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel34.Header.FontSize = 0F;
			this.linerPanel34.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel34.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel34.Header.Text = "||専門区分||";
			this.linerPanel34.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel34.Header.Visible = true;
			this.linerPanel34.Header.Width = 140;
			this.linerPanel34.Location = new System.Drawing.Point(0, 210);
			this.linerPanel34.Name = "linerPanel34";
			this.linerPanel34.Size = new System.Drawing.Size(676, 32);
			this.linerPanel34.TabIndex = 69;
			this.linerPanel34.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel34.UnderlineVisible = false;
			// 
			// cboSpecialtyType
			// 
			this.cboSpecialtyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboSpecialtyType.FormattingEnabled = true;
			this.linerPanel34.SetHorizontalDock(this.cboSpecialtyType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboSpecialtyType.Location = new System.Drawing.Point(140, 5);
			this.cboSpecialtyType.Name = "cboSpecialtyType";
			this.cboSpecialtyType.Size = new System.Drawing.Size(200, 23);
			this.cboSpecialtyType.TabIndex = 31;
			this.linerPanel34.SetVerticalDock(this.cboSpecialtyType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboSpecialtyType.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel47
			// 
			this.panel47.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel47.Location = new System.Drawing.Point(0, 200);
			this.panel47.Name = "panel47";
			this.panel47.Size = new System.Drawing.Size(676, 10);
			this.panel47.TabIndex = 68;
			// 
			// linerPanel33
			// 
			this.linerPanel33.Controls.Add(this.txtFailureCause);
			this.linerPanel33.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel33.Header.FontSize = 0F;
			this.linerPanel33.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel33.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel33.Header.Text = "||故障原因||";
			this.linerPanel33.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel33.Header.Visible = true;
			this.linerPanel33.Header.Width = 140;
			this.linerPanel33.Location = new System.Drawing.Point(0, 140);
			this.linerPanel33.Name = "linerPanel33";
			this.linerPanel33.Size = new System.Drawing.Size(676, 60);
			this.linerPanel33.TabIndex = 67;
			this.linerPanel33.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel33.UnderlineVisible = false;
			// 
			// txtFailureCause
			// 
			this.linerPanel33.SetHorizontalDock(this.txtFailureCause, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtFailureCause.Location = new System.Drawing.Point(140, 0);
			this.txtFailureCause.Multiline = true;
			this.txtFailureCause.Name = "txtFailureCause";
			this.txtFailureCause.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.txtFailureCause.Size = new System.Drawing.Size(536, 60);
			this.txtFailureCause.TabIndex = 29;
			this.linerPanel33.SetVerticalDock(this.txtFailureCause, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.txtFailureCause.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel46
			// 
			this.panel46.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel46.Location = new System.Drawing.Point(0, 130);
			this.panel46.Name = "panel46";
			this.panel46.Size = new System.Drawing.Size(676, 10);
			this.panel46.TabIndex = 66;
			// 
			// linerPanel32
			// 
			this.linerPanel32.Controls.Add(this.txtDefectiveParts);
			this.linerPanel32.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel32.Header.FontSize = 0F;
			this.linerPanel32.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel32.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel32.Header.Text = "||不良箇所||";
			this.linerPanel32.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel32.Header.Visible = true;
			this.linerPanel32.Header.Width = 140;
			this.linerPanel32.Location = new System.Drawing.Point(0, 70);
			this.linerPanel32.Name = "linerPanel32";
			this.linerPanel32.Size = new System.Drawing.Size(676, 60);
			this.linerPanel32.TabIndex = 65;
			this.linerPanel32.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel32.UnderlineVisible = false;
			// 
			// txtDefectiveParts
			// 
			this.linerPanel32.SetHorizontalDock(this.txtDefectiveParts, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtDefectiveParts.Location = new System.Drawing.Point(140, 0);
			this.txtDefectiveParts.Multiline = true;
			this.txtDefectiveParts.Name = "txtDefectiveParts";
			this.txtDefectiveParts.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.txtDefectiveParts.Size = new System.Drawing.Size(536, 60);
			this.txtDefectiveParts.TabIndex = 29;
			this.linerPanel32.SetVerticalDock(this.txtDefectiveParts, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.txtDefectiveParts.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel45
			// 
			this.panel45.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel45.Location = new System.Drawing.Point(0, 60);
			this.panel45.Name = "panel45";
			this.panel45.Size = new System.Drawing.Size(676, 10);
			this.panel45.TabIndex = 64;
			// 
			// linerPanel31
			// 
			this.linerPanel31.Controls.Add(this.txtFailureDetails);
			this.linerPanel31.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel31.Header.FontSize = 0F;
			this.linerPanel31.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel31.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel31.Header.Text = "||故障内容||";
			this.linerPanel31.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel31.Header.Visible = true;
			this.linerPanel31.Header.Width = 140;
			this.linerPanel31.Location = new System.Drawing.Point(0, 0);
			this.linerPanel31.Name = "linerPanel31";
			this.linerPanel31.Size = new System.Drawing.Size(676, 60);
			this.linerPanel31.TabIndex = 59;
			this.linerPanel31.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel31.UnderlineVisible = false;
			// 
			// txtFailureDetails
			// 
			this.linerPanel31.SetHorizontalDock(this.txtFailureDetails, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtFailureDetails.Location = new System.Drawing.Point(140, 0);
			this.txtFailureDetails.Multiline = true;
			this.txtFailureDetails.Name = "txtFailureDetails";
			this.txtFailureDetails.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.txtFailureDetails.Size = new System.Drawing.Size(536, 60);
			this.txtFailureDetails.TabIndex = 29;
			this.linerPanel31.SetVerticalDock(this.txtFailureDetails, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.txtFailureDetails.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// pnlLeftPane
			// 
			this.pnlLeftPane.AutoScroll = true;
			this.pnlLeftPane.Controls.Add(this.linerPanel30);
			this.pnlLeftPane.Controls.Add(this.panel33);
			this.pnlLeftPane.Controls.Add(this.panel32);
			this.pnlLeftPane.Controls.Add(this.panel44);
			this.pnlLeftPane.Controls.Add(this.linerPanel12);
			this.pnlLeftPane.Controls.Add(this.panel20);
			this.pnlLeftPane.Controls.Add(this.linerPanel6);
			this.pnlLeftPane.Controls.Add(this.panel17);
			this.pnlLeftPane.Controls.Add(this.linerPanel1);
			this.pnlLeftPane.Controls.Add(this.panel11);
			this.pnlLeftPane.Controls.Add(this.linerPanel2);
			this.pnlLeftPane.Controls.Add(this.panel24);
			this.pnlLeftPane.Controls.Add(this.linerPanel22);
			this.pnlLeftPane.Controls.Add(this.panel31);
			this.pnlLeftPane.Controls.Add(this.linerPanel23);
			this.pnlLeftPane.Controls.Add(this.panel30);
			this.pnlLeftPane.Controls.Add(this.linerPanel25);
			this.pnlLeftPane.Controls.Add(this.panel28);
			this.pnlLeftPane.Controls.Add(this.linerPanel15);
			this.pnlLeftPane.Controls.Add(this.linerPanel38);
			this.pnlLeftPane.Controls.Add(this.panel26);
			this.pnlLeftPane.Controls.Add(this.linerPanel24);
			this.pnlLeftPane.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlLeftPane.Location = new System.Drawing.Point(3, 3);
			this.pnlLeftPane.Name = "pnlLeftPane";
			this.pnlLeftPane.Padding = new System.Windows.Forms.Padding(0, 0, 3, 0);
			this.pnlLeftPane.Size = new System.Drawing.Size(677, 781);
			this.pnlLeftPane.TabIndex = 36;
			// 
			// linerPanel30
			// 
			this.linerPanel30.Controls.Add(this.lblDocsExist);
			this.linerPanel30.Controls.Add(this.panel22);
			this.linerPanel30.Controls.Add(this.btnRegistDocs);
			this.linerPanel30.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel30.Header.FontSize = 0F;
			this.linerPanel30.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel30.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel30.Header.Text = "";
			this.linerPanel30.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel30.Header.Visible = false;
			this.linerPanel30.Header.Width = 140;
			this.linerPanel30.Location = new System.Drawing.Point(0, 741);
			this.linerPanel30.Name = "linerPanel30";
			this.linerPanel30.Size = new System.Drawing.Size(674, 35);
			this.linerPanel30.TabIndex = 68;
			this.linerPanel30.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel30.UnderlineVisible = false;
			// 
			// lblDocsExist
			// 
			this.lblDocsExist.AutoSize = true;
			this.linerPanel30.SetHorizontalDock(this.lblDocsExist, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.lblDocsExist.Location = new System.Drawing.Point(155, 10);
			this.lblDocsExist.Margin = new System.Windows.Forms.Padding(0);
			this.lblDocsExist.Name = "lblDocsExist";
			this.lblDocsExist.Size = new System.Drawing.Size(31, 15);
			this.lblDocsExist.TabIndex = 34;
			this.lblDocsExist.Text = "***";
			this.lblDocsExist.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel30.SetVerticalDock(this.lblDocsExist, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// panel22
			// 
			this.linerPanel30.SetHorizontalDock(this.panel22, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel22.Location = new System.Drawing.Point(140, 0);
			this.panel22.Name = "panel22";
			this.panel22.Size = new System.Drawing.Size(15, 35);
			this.panel22.TabIndex = 35;
			this.linerPanel30.SetVerticalDock(this.panel22, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnRegistDocs
			// 
			this.btnRegistDocs.AutoSize = true;
			this.btnRegistDocs.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRegistDocs.BackgroundImage")));
			this.btnRegistDocs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnRegistDocs.BackgroundSize = 0;
			this.btnRegistDocs.DisabledImage = null;
			this.btnRegistDocs.EnabledImage = null;
			this.btnRegistDocs.FillColor = System.Drawing.Color.Transparent;
			this.btnRegistDocs.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel30.SetHorizontalDock(this.btnRegistDocs, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnRegistDocs.Location = new System.Drawing.Point(0, 0);
			this.btnRegistDocs.Name = "btnRegistDocs";
			this.btnRegistDocs.Size = new System.Drawing.Size(140, 35);
			this.btnRegistDocs.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnRegistDocs.TabIndex = 33;
			this.btnRegistDocs.Text = "||資料登録||";
			this.btnRegistDocs.UseVisualStyleBackColor = true;
			this.linerPanel30.SetVerticalDock(this.btnRegistDocs, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnRegistDocs.Click += new System.EventHandler(this.btnRegistDocs_Click);
			// 
			// panel33
			// 
			this.panel33.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel33.Location = new System.Drawing.Point(0, 731);
			this.panel33.Name = "panel33";
			this.panel33.Size = new System.Drawing.Size(674, 10);
			this.panel33.TabIndex = 69;
			// 
			// panel32
			// 
			this.panel32.AutoSize = true;
			this.panel32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.panel32.Controls.Add(this.linerPanel29);
			this.panel32.Controls.Add(this.panel41);
			this.panel32.Controls.Add(this.linerPanel11);
			this.panel32.Controls.Add(this.panel42);
			this.panel32.Controls.Add(this.linerPanel27);
			this.panel32.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel32.Location = new System.Drawing.Point(0, 561);
			this.panel32.Name = "panel32";
			this.panel32.Padding = new System.Windows.Forms.Padding(5);
			this.panel32.Size = new System.Drawing.Size(674, 170);
			this.panel32.TabIndex = 67;
			// 
			// linerPanel29
			// 
			this.linerPanel29.Controls.Add(this.dgvStaffWork);
			this.linerPanel29.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel29.Header.FontSize = 0F;
			this.linerPanel29.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel29.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel29.Header.Text = "||工数詳細内訳||";
			this.linerPanel29.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel29.Header.Visible = true;
			this.linerPanel29.Header.Width = 120;
			this.linerPanel29.Location = new System.Drawing.Point(5, 100);
			this.linerPanel29.Name = "linerPanel29";
			this.linerPanel29.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel29.Size = new System.Drawing.Size(662, 63);
			this.linerPanel29.TabIndex = 67;
			this.linerPanel29.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel29.UnderlineVisible = false;
			// 
			// dgvStaffWork
			// 
			this.dgvStaffWork.AllowUserToAddRows = false;
			this.dgvStaffWork.AllowUserToDeleteRows = false;
			this.dgvStaffWork.AllowUserToResizeColumns = false;
			this.dgvStaffWork.AllowUserToResizeRows = false;
			this.dgvStaffWork.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgvStaffWork.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgvStaffWork.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgvStaffWork.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgvStaffWork.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colWaiting,
            this.colDiagnosis,
            this.colRepair,
            this.colTestRun,
            this.colCleanup});
			this.dgvStaffWork.DoubleBuffered = true;
			this.dgvStaffWork.HideSelection = false;
			this.linerPanel29.SetHorizontalDock(this.dgvStaffWork, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.dgvStaffWork.Location = new System.Drawing.Point(120, 0);
			dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
			this.dgvStaffWork.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.dgvStaffWork.MultiSelect = false;
			this.dgvStaffWork.Name = "dgvStaffWork";
			this.dgvStaffWork.ReadOnlyCellSkip = false;
			this.dgvStaffWork.RowHeadersVisible = false;
			this.dgvStaffWork.RowTemplate.Height = 30;
			this.dgvStaffWork.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
			this.dgvStaffWork.Size = new System.Drawing.Size(542, 62);
			this.dgvStaffWork.SortOption = new Ralvero.Common.UI.DataGridViewSortOption() { ValueEmptyIsLast = true };
			this.dgvStaffWork.TabIndex = 29;
			this.dgvStaffWork.UseEditMenu = false;
			this.linerPanel29.SetVerticalDock(this.dgvStaffWork, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.dgvStaffWork.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.StaticText;
			// 
			// colWaiting
			// 
			this.colWaiting.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.colWaiting.HeaderText = "||着工待ち[h]||";
			this.colWaiting.Name = "colWaiting";
			this.colWaiting.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colDiagnosis
			// 
			this.colDiagnosis.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.colDiagnosis.HeaderText = "||診断[h]||";
			this.colDiagnosis.Name = "colDiagnosis";
			this.colDiagnosis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colRepair
			// 
			this.colRepair.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.colRepair.HeaderText = "||修理[h]||";
			this.colRepair.Name = "colRepair";
			this.colRepair.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colTestRun
			// 
			this.colTestRun.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.colTestRun.HeaderText = "||試運転[h]||";
			this.colTestRun.Name = "colTestRun";
			this.colTestRun.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colCleanup
			// 
			this.colCleanup.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.colCleanup.HeaderText = "||片付け[h]||";
			this.colCleanup.Name = "colCleanup";
			this.colCleanup.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// panel41
			// 
			this.panel41.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel41.Location = new System.Drawing.Point(5, 90);
			this.panel41.Name = "panel41";
			this.panel41.Size = new System.Drawing.Size(662, 10);
			this.panel41.TabIndex = 70;
			// 
			// linerPanel11
			// 
			this.linerPanel11.Controls.Add(this.btnAutoTotalHours);
			this.linerPanel11.Controls.Add(this.panel40);
			this.linerPanel11.Controls.Add(this.txtTotalHours);
			this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel11.Header.FontSize = 0F;
			this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel11.Header.Text = "||実績総工数[h]||";
			this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel11.Header.Visible = true;
			this.linerPanel11.Header.Width = 120;
			this.linerPanel11.Location = new System.Drawing.Point(5, 50);
			this.linerPanel11.Name = "linerPanel11";
			this.linerPanel11.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel11.Size = new System.Drawing.Size(662, 40);
			this.linerPanel11.TabIndex = 66;
			this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel11.UnderlineVisible = false;
			// 
			// btnAutoTotalHours
			// 
			this.btnAutoTotalHours.AutoSize = true;
			this.btnAutoTotalHours.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAutoTotalHours.BackgroundImage")));
			this.btnAutoTotalHours.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnAutoTotalHours.BackgroundSize = 0;
			this.btnAutoTotalHours.DisabledImage = null;
			this.btnAutoTotalHours.EnabledImage = null;
			this.btnAutoTotalHours.FillColor = System.Drawing.Color.Transparent;
			this.btnAutoTotalHours.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel11.SetHorizontalDock(this.btnAutoTotalHours, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnAutoTotalHours.Location = new System.Drawing.Point(200, 4);
			this.btnAutoTotalHours.Name = "btnAutoTotalHours";
			this.btnAutoTotalHours.Size = new System.Drawing.Size(63, 31);
			this.btnAutoTotalHours.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnAutoTotalHours.TabIndex = 9;
			this.btnAutoTotalHours.Text = "||自動||";
			this.btnAutoTotalHours.UseVisualStyleBackColor = true;
			this.linerPanel11.SetVerticalDock(this.btnAutoTotalHours, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnAutoTotalHours.Click += new System.EventHandler(this.btnAutoTotalHours_Click);
			// 
			// panel40
			// 
			this.linerPanel11.SetHorizontalDock(this.panel40, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel40.Location = new System.Drawing.Point(190, 0);
			this.panel40.Name = "panel40";
			this.panel40.Size = new System.Drawing.Size(10, 39);
			this.panel40.TabIndex = 10;
			this.linerPanel11.SetVerticalDock(this.panel40, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// txtTotalHours
			// 
			this.linerPanel11.SetHorizontalDock(this.txtTotalHours, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.txtTotalHours.Location = new System.Drawing.Point(120, 8);
			this.txtTotalHours.Name = "txtTotalHours";
			this.txtTotalHours.Size = new System.Drawing.Size(70, 22);
			this.txtTotalHours.TabIndex = 1;
			this.linerPanel11.SetVerticalDock(this.txtTotalHours, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.txtTotalHours.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel42
			// 
			this.panel42.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel42.Location = new System.Drawing.Point(5, 40);
			this.panel42.Name = "panel42";
			this.panel42.Size = new System.Drawing.Size(662, 10);
			this.panel42.TabIndex = 71;
			// 
			// linerPanel27
			// 
			this.linerPanel27.Controls.Add(this.btnStaffWork);
			this.linerPanel27.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel27.Header.FontSize = 0F;
			this.linerPanel27.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel27.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel27.Header.Text = "";
			this.linerPanel27.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel27.Header.Visible = false;
			this.linerPanel27.Header.Width = 140;
			this.linerPanel27.Location = new System.Drawing.Point(5, 5);
			this.linerPanel27.Name = "linerPanel27";
			this.linerPanel27.Size = new System.Drawing.Size(662, 35);
			this.linerPanel27.TabIndex = 65;
			this.linerPanel27.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel27.UnderlineVisible = false;
			// 
			// btnStaffWork
			// 
			this.btnStaffWork.AutoSize = true;
			this.btnStaffWork.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnStaffWork.BackgroundImage")));
			this.btnStaffWork.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnStaffWork.BackgroundSize = 0;
			this.btnStaffWork.DisabledImage = null;
			this.btnStaffWork.EnabledImage = null;
			this.btnStaffWork.FillColor = System.Drawing.Color.Transparent;
			this.btnStaffWork.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel27.SetHorizontalDock(this.btnStaffWork, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnStaffWork.Location = new System.Drawing.Point(0, 0);
			this.btnStaffWork.Name = "btnStaffWork";
			this.btnStaffWork.Size = new System.Drawing.Size(240, 35);
			this.btnStaffWork.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnStaffWork.TabIndex = 29;
			this.btnStaffWork.Text = "||保全担当者・詳細工数||";
			this.btnStaffWork.UseVisualStyleBackColor = true;
			this.linerPanel27.SetVerticalDock(this.btnStaffWork, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnStaffWork.Click += new System.EventHandler(this.btnStaffWork_Click);
			// 
			// panel44
			// 
			this.panel44.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel44.Location = new System.Drawing.Point(0, 551);
			this.panel44.Name = "panel44";
			this.panel44.Size = new System.Drawing.Size(674, 10);
			this.panel44.TabIndex = 70;
			// 
			// linerPanel12
			// 
			this.linerPanel12.Controls.Add(this.tableLayoutPanel6);
			this.linerPanel12.Controls.Add(this.panel21);
			this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel12.Header.FontSize = 0F;
			this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel12.Header.Text = "||生産開始日時||";
			this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel12.Header.Visible = true;
			this.linerPanel12.Header.Width = 140;
			this.linerPanel12.Location = new System.Drawing.Point(0, 509);
			this.linerPanel12.Name = "linerPanel12";
			this.linerPanel12.Size = new System.Drawing.Size(674, 42);
			this.linerPanel12.TabIndex = 56;
			this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel12.UnderlineVisible = false;
			// 
			// tableLayoutPanel6
			// 
			this.tableLayoutPanel6.ColumnCount = 2;
			this.tableLayoutPanel6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200F));
			this.tableLayoutPanel6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel6.Controls.Add(this.linerPanel13, 0, 0);
			this.tableLayoutPanel6.Controls.Add(this.linerPanel14, 1, 0);
			this.linerPanel12.SetHorizontalDock(this.tableLayoutPanel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.tableLayoutPanel6.Location = new System.Drawing.Point(143, 0);
			this.tableLayoutPanel6.Margin = new System.Windows.Forms.Padding(0);
			this.tableLayoutPanel6.Name = "tableLayoutPanel6";
			this.tableLayoutPanel6.RowCount = 1;
			this.tableLayoutPanel6.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel6.Size = new System.Drawing.Size(531, 42);
			this.tableLayoutPanel6.TabIndex = 32;
			this.linerPanel12.SetVerticalDock(this.tableLayoutPanel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel13
			// 
			this.linerPanel13.Controls.Add(this.linerPanel46);
			this.linerPanel13.Controls.Add(this.btnProductionStartDate);
			this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel13.Header.FontSize = 0F;
			this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel13.Header.Text = "";
			this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel13.Header.Visible = false;
			this.linerPanel13.Header.Width = 150;
			this.linerPanel13.Location = new System.Drawing.Point(3, 3);
			this.linerPanel13.Name = "linerPanel13";
			this.linerPanel13.Size = new System.Drawing.Size(194, 36);
			this.linerPanel13.TabIndex = 41;
			this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel13.UnderlineVisible = false;
			// 
			// linerPanel46
			// 
			this.linerPanel46.Controls.Add(this.lblProductionStartDate);
			this.linerPanel46.Header.FontSize = 0F;
			this.linerPanel46.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel46.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel46.Header.Text = "";
			this.linerPanel46.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel46.Header.Visible = false;
			this.linerPanel46.Header.Width = 150;
			this.linerPanel13.SetHorizontalDock(this.linerPanel46, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel46.Location = new System.Drawing.Point(0, 0);
			this.linerPanel46.Name = "linerPanel46";
			this.linerPanel46.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel46.Size = new System.Drawing.Size(154, 36);
			this.linerPanel46.TabIndex = 42;
			this.linerPanel46.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel46.UnderlineVisible = true;
			this.linerPanel13.SetVerticalDock(this.linerPanel46, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblProductionStartDate
			// 
			this.linerPanel46.SetHorizontalDock(this.lblProductionStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblProductionStartDate.Location = new System.Drawing.Point(0, 0);
			this.lblProductionStartDate.Margin = new System.Windows.Forms.Padding(0);
			this.lblProductionStartDate.Name = "lblProductionStartDate";
			this.lblProductionStartDate.Size = new System.Drawing.Size(154, 35);
			this.lblProductionStartDate.TabIndex = 30;
			this.lblProductionStartDate.Text = "0000/00/00 00:00";
			this.lblProductionStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel46.SetVerticalDock(this.lblProductionStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnProductionStartDate
			// 
			this.btnProductionStartDate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProductionStartDate.BackgroundImage")));
			this.btnProductionStartDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnProductionStartDate.BackgroundSize = 0;
			this.btnProductionStartDate.DisabledImage = null;
			this.btnProductionStartDate.EnabledImage = null;
			this.btnProductionStartDate.FillColor = System.Drawing.Color.Transparent;
			this.btnProductionStartDate.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel13.SetHorizontalDock(this.btnProductionStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnProductionStartDate.Image = global::EvlaTix.McAccidentStatusPlugin.Properties.Resources.calendar24;
			this.btnProductionStartDate.Location = new System.Drawing.Point(154, 0);
			this.btnProductionStartDate.Name = "btnProductionStartDate";
			this.btnProductionStartDate.Size = new System.Drawing.Size(40, 36);
			this.btnProductionStartDate.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnProductionStartDate.TabIndex = 31;
			this.btnProductionStartDate.UseVisualStyleBackColor = true;
			this.linerPanel13.SetVerticalDock(this.btnProductionStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnProductionStartDate.Click += new System.EventHandler(this.btnProductionStartDate_Click);
			// 
			// linerPanel14
			// 
			this.linerPanel14.Controls.Add(this.linerPanel21);
			this.linerPanel14.Controls.Add(this.panel39);
			this.linerPanel14.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel14.Header.FontSize = 0F;
			this.linerPanel14.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel14.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel14.Header.Text = "";
			this.linerPanel14.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel14.Header.Visible = false;
			this.linerPanel14.Header.Width = 150;
			this.linerPanel14.Location = new System.Drawing.Point(203, 3);
			this.linerPanel14.Name = "linerPanel14";
			this.linerPanel14.Size = new System.Drawing.Size(325, 36);
			this.linerPanel14.TabIndex = 40;
			this.linerPanel14.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel14.UnderlineVisible = false;
			// 
			// linerPanel21
			// 
			this.linerPanel21.Controls.Add(this.txtProductionStopTime);
			this.linerPanel21.Header.FontSize = 0F;
			this.linerPanel21.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel21.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel21.Header.Text = "||生産停止時間[h] ||";
			this.linerPanel21.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel21.Header.Visible = true;
			this.linerPanel21.Header.Width = 140;
			this.linerPanel14.SetHorizontalDock(this.linerPanel21, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel21.Location = new System.Drawing.Point(15, 0);
			this.linerPanel21.Name = "linerPanel21";
			this.linerPanel21.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel21.Size = new System.Drawing.Size(310, 36);
			this.linerPanel21.TabIndex = 32;
			this.linerPanel21.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel21.UnderlineVisible = false;
			this.linerPanel14.SetVerticalDock(this.linerPanel21, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// txtProductionStopTime
			// 
			this.linerPanel21.SetHorizontalDock(this.txtProductionStopTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.txtProductionStopTime.Location = new System.Drawing.Point(140, 6);
			this.txtProductionStopTime.Name = "txtProductionStopTime";
			this.txtProductionStopTime.Size = new System.Drawing.Size(70, 22);
			this.txtProductionStopTime.TabIndex = 1;
			this.linerPanel21.SetVerticalDock(this.txtProductionStopTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.txtProductionStopTime.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel39
			// 
			this.linerPanel14.SetHorizontalDock(this.panel39, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel39.Location = new System.Drawing.Point(0, 0);
			this.panel39.Name = "panel39";
			this.panel39.Size = new System.Drawing.Size(15, 36);
			this.panel39.TabIndex = 31;
			this.linerPanel14.SetVerticalDock(this.panel39, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel21
			// 
			this.linerPanel12.SetHorizontalDock(this.panel21, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel21.Location = new System.Drawing.Point(140, 0);
			this.panel21.Name = "panel21";
			this.panel21.Size = new System.Drawing.Size(3, 42);
			this.panel21.TabIndex = 27;
			this.linerPanel12.SetVerticalDock(this.panel21, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel20
			// 
			this.panel20.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel20.Location = new System.Drawing.Point(0, 499);
			this.panel20.Name = "panel20";
			this.panel20.Size = new System.Drawing.Size(674, 10);
			this.panel20.TabIndex = 55;
			// 
			// linerPanel6
			// 
			this.linerPanel6.Controls.Add(this.tableLayoutPanel3);
			this.linerPanel6.Controls.Add(this.panel19);
			this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel6.Header.FontSize = 0F;
			this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel6.Header.Text = "||復旧完了日時||";
			this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.Header.Visible = true;
			this.linerPanel6.Header.Width = 140;
			this.linerPanel6.Location = new System.Drawing.Point(0, 457);
			this.linerPanel6.Name = "linerPanel6";
			this.linerPanel6.Size = new System.Drawing.Size(674, 42);
			this.linerPanel6.TabIndex = 54;
			this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel6.UnderlineVisible = false;
			// 
			// tableLayoutPanel3
			// 
			this.tableLayoutPanel3.ColumnCount = 2;
			this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200F));
			this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel3.Controls.Add(this.linerPanel7, 0, 0);
			this.tableLayoutPanel3.Controls.Add(this.linerPanel8, 1, 0);
			this.linerPanel6.SetHorizontalDock(this.tableLayoutPanel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.tableLayoutPanel3.Location = new System.Drawing.Point(143, 0);
			this.tableLayoutPanel3.Margin = new System.Windows.Forms.Padding(0);
			this.tableLayoutPanel3.Name = "tableLayoutPanel3";
			this.tableLayoutPanel3.RowCount = 1;
			this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel3.Size = new System.Drawing.Size(531, 42);
			this.tableLayoutPanel3.TabIndex = 32;
			this.linerPanel6.SetVerticalDock(this.tableLayoutPanel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel7
			// 
			this.linerPanel7.Controls.Add(this.linerPanel45);
			this.linerPanel7.Controls.Add(this.btnRecoveryCompletionDate);
			this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel7.Header.FontSize = 0F;
			this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel7.Header.Text = "";
			this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.Header.Visible = false;
			this.linerPanel7.Header.Width = 150;
			this.linerPanel7.Location = new System.Drawing.Point(3, 3);
			this.linerPanel7.Name = "linerPanel7";
			this.linerPanel7.Size = new System.Drawing.Size(194, 36);
			this.linerPanel7.TabIndex = 41;
			this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel7.UnderlineVisible = false;
			// 
			// linerPanel45
			// 
			this.linerPanel45.Controls.Add(this.lblRecoveryCompletionDate);
			this.linerPanel45.Header.FontSize = 0F;
			this.linerPanel45.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel45.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel45.Header.Text = "";
			this.linerPanel45.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel45.Header.Visible = false;
			this.linerPanel45.Header.Width = 150;
			this.linerPanel7.SetHorizontalDock(this.linerPanel45, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel45.Location = new System.Drawing.Point(0, 0);
			this.linerPanel45.Name = "linerPanel45";
			this.linerPanel45.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel45.Size = new System.Drawing.Size(154, 36);
			this.linerPanel45.TabIndex = 42;
			this.linerPanel45.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel45.UnderlineVisible = true;
			this.linerPanel7.SetVerticalDock(this.linerPanel45, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblRecoveryCompletionDate
			// 
			this.linerPanel45.SetHorizontalDock(this.lblRecoveryCompletionDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblRecoveryCompletionDate.Location = new System.Drawing.Point(0, 0);
			this.lblRecoveryCompletionDate.Margin = new System.Windows.Forms.Padding(0);
			this.lblRecoveryCompletionDate.Name = "lblRecoveryCompletionDate";
			this.lblRecoveryCompletionDate.Size = new System.Drawing.Size(154, 35);
			this.lblRecoveryCompletionDate.TabIndex = 30;
			this.lblRecoveryCompletionDate.Text = "0000/00/00 00:00";
			this.lblRecoveryCompletionDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel45.SetVerticalDock(this.lblRecoveryCompletionDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnRecoveryCompletionDate
			// 
			this.btnRecoveryCompletionDate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRecoveryCompletionDate.BackgroundImage")));
			this.btnRecoveryCompletionDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnRecoveryCompletionDate.BackgroundSize = 0;
			this.btnRecoveryCompletionDate.DisabledImage = null;
			this.btnRecoveryCompletionDate.EnabledImage = null;
			this.btnRecoveryCompletionDate.FillColor = System.Drawing.Color.Transparent;
			this.btnRecoveryCompletionDate.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel7.SetHorizontalDock(this.btnRecoveryCompletionDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnRecoveryCompletionDate.Image = global::EvlaTix.McAccidentStatusPlugin.Properties.Resources.calendar24;
			this.btnRecoveryCompletionDate.Location = new System.Drawing.Point(154, 0);
			this.btnRecoveryCompletionDate.Name = "btnRecoveryCompletionDate";
			this.btnRecoveryCompletionDate.Size = new System.Drawing.Size(40, 36);
			this.btnRecoveryCompletionDate.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnRecoveryCompletionDate.TabIndex = 31;
			this.btnRecoveryCompletionDate.UseVisualStyleBackColor = true;
			this.linerPanel7.SetVerticalDock(this.btnRecoveryCompletionDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnRecoveryCompletionDate.Click += new System.EventHandler(this.btnRecoveryCompletionDate_Click);
			// 
			// linerPanel8
			// 
			this.linerPanel8.Controls.Add(this.panel38);
			this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel8.Header.FontSize = 0F;
			this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel8.Header.Text = "";
			this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel8.Header.Visible = false;
			this.linerPanel8.Header.Width = 150;
			this.linerPanel8.Location = new System.Drawing.Point(203, 3);
			this.linerPanel8.Name = "linerPanel8";
			this.linerPanel8.Size = new System.Drawing.Size(325, 36);
			this.linerPanel8.TabIndex = 40;
			this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel8.UnderlineVisible = false;
			// 
			// panel38
			// 
			this.linerPanel8.SetHorizontalDock(this.panel38, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel38.Location = new System.Drawing.Point(0, 0);
			this.panel38.Name = "panel38";
			this.panel38.Size = new System.Drawing.Size(15, 36);
			this.panel38.TabIndex = 31;
			this.linerPanel8.SetVerticalDock(this.panel38, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel19
			// 
			this.linerPanel6.SetHorizontalDock(this.panel19, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel19.Location = new System.Drawing.Point(140, 0);
			this.panel19.Name = "panel19";
			this.panel19.Size = new System.Drawing.Size(3, 42);
			this.panel19.TabIndex = 27;
			this.linerPanel6.SetVerticalDock(this.panel19, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel17
			// 
			this.panel17.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel17.Location = new System.Drawing.Point(0, 447);
			this.panel17.Name = "panel17";
			this.panel17.Size = new System.Drawing.Size(674, 10);
			this.panel17.TabIndex = 53;
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.tableLayoutPanel2);
			this.linerPanel1.Controls.Add(this.panel15);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "||修理着工日時||";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = true;
			this.linerPanel1.Header.Width = 140;
			this.linerPanel1.Location = new System.Drawing.Point(0, 405);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(674, 42);
			this.linerPanel1.TabIndex = 52;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// tableLayoutPanel2
			// 
			this.tableLayoutPanel2.ColumnCount = 2;
			this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200F));
			this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel2.Controls.Add(this.linerPanel3, 0, 0);
			this.tableLayoutPanel2.Controls.Add(this.linerPanel4, 1, 0);
			this.linerPanel1.SetHorizontalDock(this.tableLayoutPanel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.tableLayoutPanel2.Location = new System.Drawing.Point(143, 0);
			this.tableLayoutPanel2.Margin = new System.Windows.Forms.Padding(0);
			this.tableLayoutPanel2.Name = "tableLayoutPanel2";
			this.tableLayoutPanel2.RowCount = 1;
			this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel2.Size = new System.Drawing.Size(531, 42);
			this.tableLayoutPanel2.TabIndex = 32;
			this.linerPanel1.SetVerticalDock(this.tableLayoutPanel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.linerPanel44);
			this.linerPanel3.Controls.Add(this.btnRepairStartDate);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(3, 3);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(194, 36);
			this.linerPanel3.TabIndex = 41;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// linerPanel44
			// 
			this.linerPanel44.Controls.Add(this.lblRepairStartDate);
			this.linerPanel44.Header.FontSize = 0F;
			this.linerPanel44.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel44.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel44.Header.Text = "";
			this.linerPanel44.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel44.Header.Visible = false;
			this.linerPanel44.Header.Width = 150;
			this.linerPanel3.SetHorizontalDock(this.linerPanel44, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel44.Location = new System.Drawing.Point(0, 0);
			this.linerPanel44.Name = "linerPanel44";
			this.linerPanel44.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel44.Size = new System.Drawing.Size(154, 36);
			this.linerPanel44.TabIndex = 42;
			this.linerPanel44.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel44.UnderlineVisible = true;
			this.linerPanel3.SetVerticalDock(this.linerPanel44, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblRepairStartDate
			// 
			this.linerPanel44.SetHorizontalDock(this.lblRepairStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblRepairStartDate.Location = new System.Drawing.Point(0, 0);
			this.lblRepairStartDate.Margin = new System.Windows.Forms.Padding(0);
			this.lblRepairStartDate.Name = "lblRepairStartDate";
			this.lblRepairStartDate.Size = new System.Drawing.Size(154, 35);
			this.lblRepairStartDate.TabIndex = 30;
			this.lblRepairStartDate.Text = "0000/00/00 00:00";
			this.lblRepairStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel44.SetVerticalDock(this.lblRepairStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnRepairStartDate
			// 
			this.btnRepairStartDate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRepairStartDate.BackgroundImage")));
			this.btnRepairStartDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnRepairStartDate.BackgroundSize = 0;
			this.btnRepairStartDate.DisabledImage = null;
			this.btnRepairStartDate.EnabledImage = null;
			this.btnRepairStartDate.FillColor = System.Drawing.Color.Transparent;
			this.btnRepairStartDate.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel3.SetHorizontalDock(this.btnRepairStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnRepairStartDate.Image = global::EvlaTix.McAccidentStatusPlugin.Properties.Resources.calendar24;
			this.btnRepairStartDate.Location = new System.Drawing.Point(154, 0);
			this.btnRepairStartDate.Name = "btnRepairStartDate";
			this.btnRepairStartDate.Size = new System.Drawing.Size(40, 36);
			this.btnRepairStartDate.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnRepairStartDate.TabIndex = 31;
			this.btnRepairStartDate.UseVisualStyleBackColor = true;
			this.linerPanel3.SetVerticalDock(this.btnRepairStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnRepairStartDate.Click += new System.EventHandler(this.btnRepairStartDate_Click);
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.linerPanel5);
			this.linerPanel4.Controls.Add(this.panel37);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(203, 3);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(325, 36);
			this.linerPanel4.TabIndex = 40;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// linerPanel5
			// 
			this.linerPanel5.Controls.Add(this.linerPanel28);
			this.linerPanel5.Header.FontSize = 0F;
			this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel5.Header.Text = "";
			this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.Header.Visible = false;
			this.linerPanel5.Header.Width = 140;
			this.linerPanel4.SetHorizontalDock(this.linerPanel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel5.Location = new System.Drawing.Point(15, 0);
			this.linerPanel5.Name = "linerPanel5";
			this.linerPanel5.Size = new System.Drawing.Size(310, 36);
			this.linerPanel5.TabIndex = 30;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			this.linerPanel4.SetVerticalDock(this.linerPanel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel28
			// 
			this.linerPanel28.Controls.Add(this.btnAutoRepairingTime);
			this.linerPanel28.Controls.Add(this.panel43);
			this.linerPanel28.Controls.Add(this.txtRepairingTime);
			this.linerPanel28.Header.FontSize = 0F;
			this.linerPanel28.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel28.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel28.Header.Text = "||修理時間[h] ||";
			this.linerPanel28.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel28.Header.Visible = true;
			this.linerPanel28.Header.Width = 140;
			this.linerPanel5.SetHorizontalDock(this.linerPanel28, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel28.Location = new System.Drawing.Point(0, 0);
			this.linerPanel28.Name = "linerPanel28";
			this.linerPanel28.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel28.Size = new System.Drawing.Size(310, 36);
			this.linerPanel28.TabIndex = 31;
			this.linerPanel28.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel28.UnderlineVisible = false;
			this.linerPanel5.SetVerticalDock(this.linerPanel28, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnAutoRepairingTime
			// 
			this.btnAutoRepairingTime.AutoSize = true;
			this.btnAutoRepairingTime.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAutoRepairingTime.BackgroundImage")));
			this.btnAutoRepairingTime.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnAutoRepairingTime.BackgroundSize = 0;
			this.btnAutoRepairingTime.DisabledImage = null;
			this.btnAutoRepairingTime.EnabledImage = null;
			this.btnAutoRepairingTime.FillColor = System.Drawing.Color.Transparent;
			this.btnAutoRepairingTime.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel28.SetHorizontalDock(this.btnAutoRepairingTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnAutoRepairingTime.Location = new System.Drawing.Point(220, 2);
			this.btnAutoRepairingTime.Name = "btnAutoRepairingTime";
			this.btnAutoRepairingTime.Size = new System.Drawing.Size(63, 31);
			this.btnAutoRepairingTime.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnAutoRepairingTime.TabIndex = 9;
			this.btnAutoRepairingTime.Text = "||自動||";
			this.btnAutoRepairingTime.UseVisualStyleBackColor = true;
			this.linerPanel28.SetVerticalDock(this.btnAutoRepairingTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnAutoRepairingTime.Click += new System.EventHandler(this.btnAutoRepairingTime_Click);
			// 
			// panel43
			// 
			this.linerPanel28.SetHorizontalDock(this.panel43, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel43.Location = new System.Drawing.Point(210, 0);
			this.panel43.Name = "panel43";
			this.panel43.Size = new System.Drawing.Size(10, 35);
			this.panel43.TabIndex = 10;
			this.linerPanel28.SetVerticalDock(this.panel43, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// txtRepairingTime
			// 
			this.linerPanel28.SetHorizontalDock(this.txtRepairingTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.txtRepairingTime.Location = new System.Drawing.Point(140, 6);
			this.txtRepairingTime.Name = "txtRepairingTime";
			this.txtRepairingTime.Size = new System.Drawing.Size(70, 22);
			this.txtRepairingTime.TabIndex = 1;
			this.linerPanel28.SetVerticalDock(this.txtRepairingTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.txtRepairingTime.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel37
			// 
			this.linerPanel4.SetHorizontalDock(this.panel37, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel37.Location = new System.Drawing.Point(0, 0);
			this.panel37.Name = "panel37";
			this.panel37.Size = new System.Drawing.Size(15, 36);
			this.panel37.TabIndex = 31;
			this.linerPanel4.SetVerticalDock(this.panel37, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel15
			// 
			this.linerPanel1.SetHorizontalDock(this.panel15, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel15.Location = new System.Drawing.Point(140, 0);
			this.panel15.Name = "panel15";
			this.panel15.Size = new System.Drawing.Size(3, 42);
			this.panel15.TabIndex = 27;
			this.linerPanel1.SetVerticalDock(this.panel15, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel11
			// 
			this.panel11.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel11.Location = new System.Drawing.Point(0, 395);
			this.panel11.Name = "panel11";
			this.panel11.Size = new System.Drawing.Size(674, 10);
			this.panel11.TabIndex = 51;
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.tableLayoutPanel5);
			this.linerPanel2.Controls.Add(this.panel9);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "||故障発生日時||";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = true;
			this.linerPanel2.Header.Width = 140;
			this.linerPanel2.Location = new System.Drawing.Point(0, 353);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(674, 42);
			this.linerPanel2.TabIndex = 50;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// tableLayoutPanel5
			// 
			this.tableLayoutPanel5.ColumnCount = 2;
			this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200F));
			this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel5.Controls.Add(this.linerPanel9, 0, 0);
			this.tableLayoutPanel5.Controls.Add(this.linerPanel10, 1, 0);
			this.linerPanel2.SetHorizontalDock(this.tableLayoutPanel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.tableLayoutPanel5.Location = new System.Drawing.Point(143, 0);
			this.tableLayoutPanel5.Margin = new System.Windows.Forms.Padding(0);
			this.tableLayoutPanel5.Name = "tableLayoutPanel5";
			this.tableLayoutPanel5.RowCount = 1;
			this.tableLayoutPanel5.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel5.Size = new System.Drawing.Size(531, 42);
			this.tableLayoutPanel5.TabIndex = 32;
			this.linerPanel2.SetVerticalDock(this.tableLayoutPanel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel9
			// 
			this.linerPanel9.Controls.Add(this.linerPanel43);
			this.linerPanel9.Controls.Add(this.btnOccuredDate);
			this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel9.Header.FontSize = 0F;
			this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel9.Header.Text = "";
			this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel9.Header.Visible = false;
			this.linerPanel9.Header.Width = 150;
			this.linerPanel9.Location = new System.Drawing.Point(3, 3);
			this.linerPanel9.Name = "linerPanel9";
			this.linerPanel9.Size = new System.Drawing.Size(194, 36);
			this.linerPanel9.TabIndex = 41;
			this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel9.UnderlineVisible = false;
			// 
			// linerPanel43
			// 
			this.linerPanel43.Controls.Add(this.lblOccuredDate);
			this.linerPanel43.Header.FontSize = 0F;
			this.linerPanel43.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel43.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel43.Header.Text = "";
			this.linerPanel43.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel43.Header.Visible = false;
			this.linerPanel43.Header.Width = 150;
			this.linerPanel9.SetHorizontalDock(this.linerPanel43, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel43.Location = new System.Drawing.Point(0, 0);
			this.linerPanel43.Name = "linerPanel43";
			this.linerPanel43.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel43.Size = new System.Drawing.Size(154, 36);
			this.linerPanel43.TabIndex = 42;
			this.linerPanel43.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel43.UnderlineVisible = true;
			this.linerPanel9.SetVerticalDock(this.linerPanel43, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblOccuredDate
			// 
			this.linerPanel43.SetHorizontalDock(this.lblOccuredDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblOccuredDate.Location = new System.Drawing.Point(0, 0);
			this.lblOccuredDate.Margin = new System.Windows.Forms.Padding(0);
			this.lblOccuredDate.Name = "lblOccuredDate";
			this.lblOccuredDate.Size = new System.Drawing.Size(154, 35);
			this.lblOccuredDate.TabIndex = 30;
			this.lblOccuredDate.Text = "0000/00/00 00:00";
			this.lblOccuredDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel43.SetVerticalDock(this.lblOccuredDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnOccuredDate
			// 
			this.btnOccuredDate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOccuredDate.BackgroundImage")));
			this.btnOccuredDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnOccuredDate.BackgroundSize = 0;
			this.btnOccuredDate.DisabledImage = null;
			this.btnOccuredDate.EnabledImage = null;
			this.btnOccuredDate.FillColor = System.Drawing.Color.Transparent;
			this.btnOccuredDate.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel9.SetHorizontalDock(this.btnOccuredDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnOccuredDate.Image = global::EvlaTix.McAccidentStatusPlugin.Properties.Resources.calendar24;
			this.btnOccuredDate.Location = new System.Drawing.Point(154, 0);
			this.btnOccuredDate.Name = "btnOccuredDate";
			this.btnOccuredDate.Size = new System.Drawing.Size(40, 36);
			this.btnOccuredDate.Style = Ralvero.Common.UI.ButtonStyle.None;
			this.btnOccuredDate.TabIndex = 31;
			this.btnOccuredDate.UseVisualStyleBackColor = true;
			this.linerPanel9.SetVerticalDock(this.btnOccuredDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnOccuredDate.Click += new System.EventHandler(this.btnOccuredDate_Click);
			// 
			// linerPanel10
			// 
			this.linerPanel10.Controls.Add(this.linerPanel20);
			this.linerPanel10.Controls.Add(this.panel36);
			this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel10.Header.FontSize = 0F;
			this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel10.Header.Text = "";
			this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel10.Header.Visible = false;
			this.linerPanel10.Header.Width = 150;
			this.linerPanel10.Location = new System.Drawing.Point(203, 3);
			this.linerPanel10.Name = "linerPanel10";
			this.linerPanel10.Size = new System.Drawing.Size(325, 36);
			this.linerPanel10.TabIndex = 40;
			this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel10.UnderlineVisible = false;
			// 
			// linerPanel20
			// 
			this.linerPanel20.Controls.Add(this.linerPanel47);
			this.linerPanel20.Header.FontSize = 0F;
			this.linerPanel20.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel20.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel20.Header.Text = "||故障停止時間[h] ||";
			this.linerPanel20.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel20.Header.Visible = true;
			this.linerPanel20.Header.Width = 140;
			this.linerPanel10.SetHorizontalDock(this.linerPanel20, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel20.Location = new System.Drawing.Point(15, 0);
			this.linerPanel20.Name = "linerPanel20";
			this.linerPanel20.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel20.Size = new System.Drawing.Size(310, 36);
			this.linerPanel20.TabIndex = 30;
			this.linerPanel20.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel20.UnderlineVisible = false;
			this.linerPanel10.SetVerticalDock(this.linerPanel20, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel47
			// 
			this.linerPanel47.Controls.Add(this.lblFailureDowntime);
			this.linerPanel47.Header.FontSize = 0F;
			this.linerPanel47.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel47.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel47.Header.Text = "";
			this.linerPanel47.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel47.Header.Visible = false;
			this.linerPanel47.Header.Width = 140;
			this.linerPanel20.SetHorizontalDock(this.linerPanel47, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.linerPanel47.Location = new System.Drawing.Point(140, 0);
			this.linerPanel47.Name = "linerPanel47";
			this.linerPanel47.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel47.Size = new System.Drawing.Size(70, 35);
			this.linerPanel47.TabIndex = 33;
			this.linerPanel47.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel47.UnderlineVisible = true;
			this.linerPanel20.SetVerticalDock(this.linerPanel47, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblFailureDowntime
			// 
			this.linerPanel47.SetHorizontalDock(this.lblFailureDowntime, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblFailureDowntime.Location = new System.Drawing.Point(0, 0);
			this.lblFailureDowntime.Margin = new System.Windows.Forms.Padding(0);
			this.lblFailureDowntime.Name = "lblFailureDowntime";
			this.lblFailureDowntime.Size = new System.Drawing.Size(70, 34);
			this.lblFailureDowntime.TabIndex = 31;
			this.lblFailureDowntime.Text = "***";
			this.lblFailureDowntime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel47.SetVerticalDock(this.lblFailureDowntime, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel36
			// 
			this.linerPanel10.SetHorizontalDock(this.panel36, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel36.Location = new System.Drawing.Point(0, 0);
			this.panel36.Name = "panel36";
			this.panel36.Size = new System.Drawing.Size(15, 36);
			this.panel36.TabIndex = 1;
			this.linerPanel10.SetVerticalDock(this.panel36, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel9
			// 
			this.linerPanel2.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel9.Location = new System.Drawing.Point(140, 0);
			this.panel9.Name = "panel9";
			this.panel9.Size = new System.Drawing.Size(3, 42);
			this.panel9.TabIndex = 27;
			this.linerPanel2.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel24
			// 
			this.panel24.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel24.Location = new System.Drawing.Point(0, 343);
			this.panel24.Name = "panel24";
			this.panel24.Size = new System.Drawing.Size(674, 10);
			this.panel24.TabIndex = 59;
			// 
			// linerPanel22
			// 
			this.linerPanel22.Controls.Add(this.txtNotices);
			this.linerPanel22.Controls.Add(this.panel23);
			this.linerPanel22.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel22.Header.FontSize = 0F;
			this.linerPanel22.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel22.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel22.Header.Text = "||伝達事項||";
			this.linerPanel22.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel22.Header.Visible = true;
			this.linerPanel22.Header.Width = 140;
			this.linerPanel22.Location = new System.Drawing.Point(0, 213);
			this.linerPanel22.Name = "linerPanel22";
			this.linerPanel22.Size = new System.Drawing.Size(674, 130);
			this.linerPanel22.TabIndex = 58;
			this.linerPanel22.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel22.UnderlineVisible = false;
			// 
			// txtNotices
			// 
			this.linerPanel22.SetHorizontalDock(this.txtNotices, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtNotices.Location = new System.Drawing.Point(143, 0);
			this.txtNotices.Multiline = true;
			this.txtNotices.Name = "txtNotices";
			this.txtNotices.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.txtNotices.Size = new System.Drawing.Size(531, 130);
			this.txtNotices.TabIndex = 29;
			this.linerPanel22.SetVerticalDock(this.txtNotices, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.txtNotices.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel23
			// 
			this.linerPanel22.SetHorizontalDock(this.panel23, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel23.Location = new System.Drawing.Point(140, 0);
			this.panel23.Name = "panel23";
			this.panel23.Size = new System.Drawing.Size(3, 130);
			this.panel23.TabIndex = 27;
			this.linerPanel22.SetVerticalDock(this.panel23, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel31
			// 
			this.panel31.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel31.Location = new System.Drawing.Point(0, 203);
			this.panel31.Name = "panel31";
			this.panel31.Size = new System.Drawing.Size(674, 10);
			this.panel31.TabIndex = 66;
			// 
			// linerPanel23
			// 
			this.linerPanel23.Controls.Add(this.txtSubject);
			this.linerPanel23.Controls.Add(this.panel25);
			this.linerPanel23.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel23.Header.FontSize = 0F;
			this.linerPanel23.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel23.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel23.Header.Text = "||故障件名||";
			this.linerPanel23.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel23.Header.Visible = true;
			this.linerPanel23.Header.Width = 140;
			this.linerPanel23.Location = new System.Drawing.Point(0, 171);
			this.linerPanel23.Name = "linerPanel23";
			this.linerPanel23.Size = new System.Drawing.Size(674, 32);
			this.linerPanel23.TabIndex = 60;
			this.linerPanel23.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel23.UnderlineVisible = false;
			// 
			// txtSubject
			// 
			this.linerPanel23.SetHorizontalDock(this.txtSubject, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtSubject.Location = new System.Drawing.Point(143, 5);
			this.txtSubject.Name = "txtSubject";
			this.txtSubject.Size = new System.Drawing.Size(531, 22);
			this.txtSubject.TabIndex = 29;
			this.linerPanel23.SetVerticalDock(this.txtSubject, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.txtSubject.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel25
			// 
			this.linerPanel23.SetHorizontalDock(this.panel25, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel25.Location = new System.Drawing.Point(140, 0);
			this.panel25.Name = "panel25";
			this.panel25.Size = new System.Drawing.Size(3, 32);
			this.panel25.TabIndex = 27;
			this.linerPanel23.SetVerticalDock(this.panel25, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel30
			// 
			this.panel30.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel30.Location = new System.Drawing.Point(0, 161);
			this.panel30.Name = "panel30";
			this.panel30.Size = new System.Drawing.Size(674, 10);
			this.panel30.TabIndex = 65;
			// 
			// linerPanel25
			// 
			this.linerPanel25.Controls.Add(this.cboOperation);
			this.linerPanel25.Controls.Add(this.panel29);
			this.linerPanel25.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel25.Header.FontSize = 0F;
			this.linerPanel25.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel25.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel25.Header.Text = "||稼働状況||";
			this.linerPanel25.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel25.Header.Visible = true;
			this.linerPanel25.Header.Width = 140;
			this.linerPanel25.Location = new System.Drawing.Point(0, 129);
			this.linerPanel25.Name = "linerPanel25";
			this.linerPanel25.Size = new System.Drawing.Size(674, 32);
			this.linerPanel25.TabIndex = 64;
			this.linerPanel25.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel25.UnderlineVisible = false;
			// 
			// cboOperation
			// 
			this.cboOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboOperation.FormattingEnabled = true;
			this.linerPanel25.SetHorizontalDock(this.cboOperation, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboOperation.Location = new System.Drawing.Point(143, 5);
			this.cboOperation.Name = "cboOperation";
			this.cboOperation.Size = new System.Drawing.Size(200, 23);
			this.cboOperation.TabIndex = 31;
			this.linerPanel25.SetVerticalDock(this.cboOperation, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboOperation.Validated += new System.EventHandler(this.ctl_Change);
			// 
			// panel29
			// 
			this.linerPanel25.SetHorizontalDock(this.panel29, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel29.Location = new System.Drawing.Point(140, 0);
			this.panel29.Name = "panel29";
			this.panel29.Size = new System.Drawing.Size(3, 32);
			this.panel29.TabIndex = 27;
			this.linerPanel25.SetVerticalDock(this.panel29, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel28
			// 
			this.panel28.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel28.Location = new System.Drawing.Point(0, 119);
			this.panel28.Name = "panel28";
			this.panel28.Size = new System.Drawing.Size(674, 10);
			this.panel28.TabIndex = 63;
			// 
			// linerPanel15
			// 
			this.linerPanel15.Controls.Add(this.tableLayoutPanel4);
			this.linerPanel15.Controls.Add(this.panel7);
			this.linerPanel15.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel15.Header.FontSize = 0F;
			this.linerPanel15.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel15.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel15.Header.Text = "||依頼部門情報||";
			this.linerPanel15.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel15.Header.Visible = true;
			this.linerPanel15.Header.Width = 140;
			this.linerPanel15.Location = new System.Drawing.Point(0, 87);
			this.linerPanel15.Name = "linerPanel15";
			this.linerPanel15.Size = new System.Drawing.Size(674, 32);
			this.linerPanel15.TabIndex = 49;
			this.linerPanel15.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel15.UnderlineVisible = false;
			// 
			// tableLayoutPanel4
			// 
			this.tableLayoutPanel4.ColumnCount = 3;
			this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
			this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
			this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
			this.tableLayoutPanel4.Controls.Add(this.linerPanel16, 2, 0);
			this.tableLayoutPanel4.Controls.Add(this.linerPanel17, 0, 0);
			this.tableLayoutPanel4.Controls.Add(this.linerPanel18, 1, 0);
			this.linerPanel15.SetHorizontalDock(this.tableLayoutPanel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.tableLayoutPanel4.Location = new System.Drawing.Point(140, 0);
			this.tableLayoutPanel4.Margin = new System.Windows.Forms.Padding(0);
			this.tableLayoutPanel4.Name = "tableLayoutPanel4";
			this.tableLayoutPanel4.RowCount = 1;
			this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel4.Size = new System.Drawing.Size(534, 32);
			this.tableLayoutPanel4.TabIndex = 31;
			this.linerPanel15.SetVerticalDock(this.tableLayoutPanel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel16
			// 
			this.linerPanel16.Controls.Add(this.lblClientName);
			this.linerPanel16.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel16.Header.FontSize = 0F;
			this.linerPanel16.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel16.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel16.Header.Text = "";
			this.linerPanel16.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel16.Header.Visible = false;
			this.linerPanel16.Header.Width = 150;
			this.linerPanel16.Location = new System.Drawing.Point(359, 3);
			this.linerPanel16.Name = "linerPanel16";
			this.linerPanel16.Size = new System.Drawing.Size(172, 26);
			this.linerPanel16.TabIndex = 42;
			this.linerPanel16.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel16.UnderlineVisible = false;
			// 
			// lblClientName
			// 
			this.lblClientName.AutoEllipsis = true;
			this.linerPanel16.SetHorizontalDock(this.lblClientName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblClientName.Location = new System.Drawing.Point(0, 0);
			this.lblClientName.Name = "lblClientName";
			this.lblClientName.Size = new System.Drawing.Size(172, 26);
			this.lblClientName.TabIndex = 33;
			this.lblClientName.Text = "***";
			this.lblClientName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel16.SetVerticalDock(this.lblClientName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel17
			// 
			this.linerPanel17.Controls.Add(this.lblClientCenter);
			this.linerPanel17.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel17.Header.FontSize = 0F;
			this.linerPanel17.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel17.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel17.Header.Text = "";
			this.linerPanel17.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel17.Header.Visible = false;
			this.linerPanel17.Header.Width = 150;
			this.linerPanel17.Location = new System.Drawing.Point(3, 3);
			this.linerPanel17.Name = "linerPanel17";
			this.linerPanel17.Size = new System.Drawing.Size(172, 26);
			this.linerPanel17.TabIndex = 41;
			this.linerPanel17.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel17.UnderlineVisible = false;
			// 
			// lblClientCenter
			// 
			this.lblClientCenter.AutoEllipsis = true;
			this.linerPanel17.SetHorizontalDock(this.lblClientCenter, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblClientCenter.Location = new System.Drawing.Point(0, 0);
			this.lblClientCenter.Name = "lblClientCenter";
			this.lblClientCenter.Size = new System.Drawing.Size(172, 26);
			this.lblClientCenter.TabIndex = 29;
			this.lblClientCenter.Text = "***";
			this.lblClientCenter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel17.SetVerticalDock(this.lblClientCenter, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel18
			// 
			this.linerPanel18.Controls.Add(this.linerPanel19);
			this.linerPanel18.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel18.Header.FontSize = 0F;
			this.linerPanel18.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel18.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel18.Header.Text = "";
			this.linerPanel18.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel18.Header.Visible = false;
			this.linerPanel18.Header.Width = 150;
			this.linerPanel18.Location = new System.Drawing.Point(181, 3);
			this.linerPanel18.Name = "linerPanel18";
			this.linerPanel18.Size = new System.Drawing.Size(172, 26);
			this.linerPanel18.TabIndex = 40;
			this.linerPanel18.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel18.UnderlineVisible = false;
			// 
			// linerPanel19
			// 
			this.linerPanel19.Controls.Add(this.lblClientGroup);
			this.linerPanel19.Header.FontSize = 0F;
			this.linerPanel19.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel19.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel19.Header.Text = "";
			this.linerPanel19.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel19.Header.Visible = false;
			this.linerPanel19.Header.Width = 150;
			this.linerPanel18.SetHorizontalDock(this.linerPanel19, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel19.Location = new System.Drawing.Point(0, 0);
			this.linerPanel19.Name = "linerPanel19";
			this.linerPanel19.Size = new System.Drawing.Size(172, 26);
			this.linerPanel19.TabIndex = 30;
			this.linerPanel19.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel19.UnderlineVisible = false;
			this.linerPanel18.SetVerticalDock(this.linerPanel19, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblClientGroup
			// 
			this.lblClientGroup.AutoEllipsis = true;
			this.linerPanel19.SetHorizontalDock(this.lblClientGroup, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblClientGroup.Location = new System.Drawing.Point(0, 0);
			this.lblClientGroup.Name = "lblClientGroup";
			this.lblClientGroup.Size = new System.Drawing.Size(172, 26);
			this.lblClientGroup.TabIndex = 31;
			this.lblClientGroup.Text = "***";
			this.lblClientGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel19.SetVerticalDock(this.lblClientGroup, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel7
			// 
			this.panel7.AutoSize = true;
			this.panel7.Controls.Add(this.textBox12);
			this.panel7.Controls.Add(this.label5);
			this.linerPanel15.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel7.Location = new System.Drawing.Point(140, 0);
			this.panel7.Name = "panel7";
			this.panel7.Size = new System.Drawing.Size(0, 32);
			this.panel7.TabIndex = 30;
			this.linerPanel15.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// textBox12
			// 
			this.textBox12.Dock = System.Windows.Forms.DockStyle.Top;
			this.textBox12.Location = new System.Drawing.Point(0, 28);
			this.textBox12.Name = "textBox12";
			this.textBox12.Size = new System.Drawing.Size(0, 22);
			this.textBox12.TabIndex = 27;
			// 
			// label5
			// 
			this.label5.Dock = System.Windows.Forms.DockStyle.Top;
			this.label5.Location = new System.Drawing.Point(0, 0);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(0, 28);
			this.label5.TabIndex = 26;
			this.label5.Text = "||センタ||";
			this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// linerPanel38
			// 
			this.linerPanel38.Controls.Add(this.tableLayoutPanel1);
			this.linerPanel38.Controls.Add(this.panel1);
			this.linerPanel38.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel38.Header.FontSize = 0F;
			this.linerPanel38.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel38.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel38.Header.Text = "";
			this.linerPanel38.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel38.Header.Visible = true;
			this.linerPanel38.Header.Width = 140;
			this.linerPanel38.Location = new System.Drawing.Point(0, 55);
			this.linerPanel38.Name = "linerPanel38";
			this.linerPanel38.Size = new System.Drawing.Size(674, 32);
			this.linerPanel38.TabIndex = 49;
			this.linerPanel38.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel38.UnderlineVisible = false;
			// 
			// tableLayoutPanel1
			// 
			this.tableLayoutPanel1.ColumnCount = 3;
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
			this.tableLayoutPanel1.Controls.Add(this.linerPanel39, 2, 0);
			this.tableLayoutPanel1.Controls.Add(this.linerPanel40, 0, 0);
			this.tableLayoutPanel1.Controls.Add(this.linerPanel41, 1, 0);
			this.linerPanel38.SetHorizontalDock(this.tableLayoutPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.tableLayoutPanel1.Location = new System.Drawing.Point(140, 0);
			this.tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
			this.tableLayoutPanel1.Name = "tableLayoutPanel1";
			this.tableLayoutPanel1.RowCount = 1;
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel1.Size = new System.Drawing.Size(534, 32);
			this.tableLayoutPanel1.TabIndex = 31;
			this.linerPanel38.SetVerticalDock(this.tableLayoutPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel39
			// 
			this.linerPanel39.Controls.Add(this.label2);
			this.linerPanel39.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel39.Header.FontSize = 0F;
			this.linerPanel39.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel39.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel39.Header.Text = "";
			this.linerPanel39.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel39.Header.Visible = false;
			this.linerPanel39.Header.Width = 150;
			this.linerPanel39.Location = new System.Drawing.Point(359, 3);
			this.linerPanel39.Name = "linerPanel39";
			this.linerPanel39.Size = new System.Drawing.Size(172, 26);
			this.linerPanel39.TabIndex = 42;
			this.linerPanel39.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel39.UnderlineVisible = false;
			// 
			// label2
			// 
			this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel39.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label2.Location = new System.Drawing.Point(0, 0);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(172, 26);
			this.label2.TabIndex = 33;
			this.label2.Text = "||依頼者||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			this.linerPanel39.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel40
			// 
			this.linerPanel40.Controls.Add(this.label3);
			this.linerPanel40.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel40.Header.FontSize = 0F;
			this.linerPanel40.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel40.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel40.Header.Text = "";
			this.linerPanel40.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel40.Header.Visible = false;
			this.linerPanel40.Header.Width = 150;
			this.linerPanel40.Location = new System.Drawing.Point(3, 3);
			this.linerPanel40.Name = "linerPanel40";
			this.linerPanel40.Size = new System.Drawing.Size(172, 26);
			this.linerPanel40.TabIndex = 41;
			this.linerPanel40.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel40.UnderlineVisible = false;
			// 
			// label3
			// 
			this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel40.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label3.Location = new System.Drawing.Point(0, 0);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(172, 26);
			this.label3.TabIndex = 29;
			this.label3.Text = "||センタ||";
			this.label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			this.linerPanel40.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel41
			// 
			this.linerPanel41.Controls.Add(this.linerPanel42);
			this.linerPanel41.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel41.Header.FontSize = 0F;
			this.linerPanel41.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel41.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel41.Header.Text = "";
			this.linerPanel41.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel41.Header.Visible = false;
			this.linerPanel41.Header.Width = 150;
			this.linerPanel41.Location = new System.Drawing.Point(181, 3);
			this.linerPanel41.Name = "linerPanel41";
			this.linerPanel41.Size = new System.Drawing.Size(172, 26);
			this.linerPanel41.TabIndex = 40;
			this.linerPanel41.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel41.UnderlineVisible = false;
			// 
			// linerPanel42
			// 
			this.linerPanel42.Controls.Add(this.label4);
			this.linerPanel42.Header.FontSize = 0F;
			this.linerPanel42.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel42.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel42.Header.Text = "";
			this.linerPanel42.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel42.Header.Visible = false;
			this.linerPanel42.Header.Width = 150;
			this.linerPanel41.SetHorizontalDock(this.linerPanel42, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.linerPanel42.Location = new System.Drawing.Point(0, 0);
			this.linerPanel42.Name = "linerPanel42";
			this.linerPanel42.Size = new System.Drawing.Size(172, 26);
			this.linerPanel42.TabIndex = 30;
			this.linerPanel42.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel42.UnderlineVisible = false;
			this.linerPanel41.SetVerticalDock(this.linerPanel42, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// label4
			// 
			this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel42.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label4.Location = new System.Drawing.Point(0, 0);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(172, 26);
			this.label4.TabIndex = 31;
			this.label4.Text = "||班||";
			this.label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			this.linerPanel42.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel1
			// 
			this.panel1.AutoSize = true;
			this.panel1.Controls.Add(this.textBox1);
			this.panel1.Controls.Add(this.label6);
			this.linerPanel38.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel1.Location = new System.Drawing.Point(140, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(0, 32);
			this.panel1.TabIndex = 30;
			this.linerPanel38.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// textBox1
			// 
			this.textBox1.Dock = System.Windows.Forms.DockStyle.Top;
			this.textBox1.Location = new System.Drawing.Point(0, 28);
			this.textBox1.Name = "textBox1";
			this.textBox1.Size = new System.Drawing.Size(0, 22);
			this.textBox1.TabIndex = 27;
			// 
			// label6
			// 
			this.label6.Dock = System.Windows.Forms.DockStyle.Top;
			this.label6.Location = new System.Drawing.Point(0, 0);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(0, 28);
			this.label6.TabIndex = 26;
			this.label6.Text = "||センタ||";
			this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// panel26
			// 
			this.panel26.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel26.Location = new System.Drawing.Point(0, 45);
			this.panel26.Name = "panel26";
			this.panel26.Size = new System.Drawing.Size(674, 10);
			this.panel26.TabIndex = 61;
			// 
			// linerPanel24
			// 
			this.linerPanel24.Controls.Add(this.lblStatus);
			this.linerPanel24.Controls.Add(this.panel27);
			this.linerPanel24.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel24.Header.FontSize = 0F;
			this.linerPanel24.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel24.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel24.Header.Text = "||ステータス||";
			this.linerPanel24.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel24.Header.Visible = true;
			this.linerPanel24.Header.Width = 140;
			this.linerPanel24.Location = new System.Drawing.Point(0, 0);
			this.linerPanel24.Name = "linerPanel24";
			this.linerPanel24.Size = new System.Drawing.Size(674, 45);
			this.linerPanel24.TabIndex = 62;
			this.linerPanel24.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel24.UnderlineVisible = false;
			// 
			// lblStatus
			// 
			this.lblStatus.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel24.SetHorizontalDock(this.lblStatus, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.lblStatus.Location = new System.Drawing.Point(143, 0);
			this.lblStatus.Margin = new System.Windows.Forms.Padding(0);
			this.lblStatus.Name = "lblStatus";
			this.lblStatus.Size = new System.Drawing.Size(185, 45);
			this.lblStatus.TabIndex = 31;
			this.lblStatus.Text = "***";
			this.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel24.SetVerticalDock(this.lblStatus, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel27
			// 
			this.linerPanel24.SetHorizontalDock(this.panel27, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel27.Location = new System.Drawing.Point(140, 0);
			this.panel27.Name = "panel27";
			this.panel27.Size = new System.Drawing.Size(3, 45);
			this.panel27.TabIndex = 27;
			this.linerPanel24.SetVerticalDock(this.panel27, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel26
			// 
			this.linerPanel26.Controls.Add(this.panel18);
			this.linerPanel26.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel26.Header.FontSize = 0F;
			this.linerPanel26.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel26.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel26.Header.Text = "";
			this.linerPanel26.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel26.Header.Visible = false;
			this.linerPanel26.Header.Width = 150;
			this.linerPanel26.Location = new System.Drawing.Point(686, 3);
			this.linerPanel26.Name = "linerPanel26";
			this.linerPanel26.Size = new System.Drawing.Size(4, 781);
			this.linerPanel26.TabIndex = 31;
			this.linerPanel26.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel26.UnderlineVisible = false;
			// 
			// panel18
			// 
			this.panel18.BackColor = System.Drawing.SystemColors.ControlDarkDark;
			this.linerPanel26.SetHorizontalDock(this.panel18, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.panel18.Location = new System.Drawing.Point(1, 0);
			this.panel18.Name = "panel18";
			this.panel18.Size = new System.Drawing.Size(2, 781);
			this.panel18.TabIndex = 0;
			this.linerPanel26.SetVerticalDock(this.panel18, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// McAccident2EditForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1384, 941);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
			this.Name = "McAccident2EditForm";
			this.Text = "||故障修理状況編集・確認||";
			this.Load += new System.EventHandler(this.McAccident2EditForm_Load);
			this.SizeChanged += new System.EventHandler(this.McAccident2EditForm_SizeChanged);
			this.pnlMenu.ResumeLayout(false);
			this.pnlMenu.PerformLayout();
			this.pnlMain.ResumeLayout(false);
			this.pnlHeader.ResumeLayout(false);
			this.pnlHeader.PerformLayout();
			this.pnlReadOnlyBtns.ResumeLayout(false);
			this.pnlReadOnlyBtns.PerformLayout();
			this.pnlEditBtns.ResumeLayout(false);
			this.pnlEditBtns.PerformLayout();
			this.pnlPaused.ResumeLayout(false);
			this.pnlPaused.PerformLayout();
			this.pnlRepairing.ResumeLayout(false);
			this.pnlRepairing.PerformLayout();
			this.pnlRepaired.ResumeLayout(false);
			this.pnlRepaired.PerformLayout();
			this.pnlCompleted.ResumeLayout(false);
			this.pnlCompleted.PerformLayout();
			this.pnlRejected.ResumeLayout(false);
			this.pnlRejected.PerformLayout();
			this.pnlStartRepare.ResumeLayout(false);
			this.pnlStartRepare.PerformLayout();
			this.pnlBody.ResumeLayout(false);
			this.tableLayout.ResumeLayout(false);
			this.pnlRightPane.ResumeLayout(false);
			this.pnlPauseReason.ResumeLayout(false);
			this.pnlPauseReason.PerformLayout();
			this.linerPanel37.ResumeLayout(false);
			this.linerPanel37.PerformLayout();
			this.linerPanel35.ResumeLayout(false);
			this.linerPanel35.PerformLayout();
			this.linerPanel36.ResumeLayout(false);
			this.linerPanel36.PerformLayout();
			this.linerPanel34.ResumeLayout(false);
			this.linerPanel34.PerformLayout();
			this.linerPanel33.ResumeLayout(false);
			this.linerPanel33.PerformLayout();
			this.linerPanel32.ResumeLayout(false);
			this.linerPanel32.PerformLayout();
			this.linerPanel31.ResumeLayout(false);
			this.linerPanel31.PerformLayout();
			this.pnlLeftPane.ResumeLayout(false);
			this.pnlLeftPane.PerformLayout();
			this.linerPanel30.ResumeLayout(false);
			this.linerPanel30.PerformLayout();
			this.panel32.ResumeLayout(false);
			this.linerPanel29.ResumeLayout(false);
			this.linerPanel29.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvStaffWork)).EndInit();
			this.linerPanel11.ResumeLayout(false);
			this.linerPanel11.PerformLayout();
			this.linerPanel27.ResumeLayout(false);
			this.linerPanel27.PerformLayout();
			this.linerPanel12.ResumeLayout(false);
			this.linerPanel12.PerformLayout();
			this.tableLayoutPanel6.ResumeLayout(false);
			this.linerPanel13.ResumeLayout(false);
			this.linerPanel46.ResumeLayout(false);
			this.linerPanel14.ResumeLayout(false);
			this.linerPanel21.ResumeLayout(false);
			this.linerPanel21.PerformLayout();
			this.linerPanel6.ResumeLayout(false);
			this.linerPanel6.PerformLayout();
			this.tableLayoutPanel3.ResumeLayout(false);
			this.linerPanel7.ResumeLayout(false);
			this.linerPanel45.ResumeLayout(false);
			this.linerPanel8.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			this.tableLayoutPanel2.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel44.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel5.ResumeLayout(false);
			this.linerPanel28.ResumeLayout(false);
			this.linerPanel28.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel2.PerformLayout();
			this.tableLayoutPanel5.ResumeLayout(false);
			this.linerPanel9.ResumeLayout(false);
			this.linerPanel43.ResumeLayout(false);
			this.linerPanel10.ResumeLayout(false);
			this.linerPanel20.ResumeLayout(false);
			this.linerPanel20.PerformLayout();
			this.linerPanel47.ResumeLayout(false);
			this.linerPanel22.ResumeLayout(false);
			this.linerPanel22.PerformLayout();
			this.linerPanel23.ResumeLayout(false);
			this.linerPanel23.PerformLayout();
			this.linerPanel25.ResumeLayout(false);
			this.linerPanel25.PerformLayout();
			this.linerPanel15.ResumeLayout(false);
			this.linerPanel15.PerformLayout();
			this.tableLayoutPanel4.ResumeLayout(false);
			this.linerPanel16.ResumeLayout(false);
			this.linerPanel17.ResumeLayout(false);
			this.linerPanel18.ResumeLayout(false);
			this.linerPanel19.ResumeLayout(false);
			this.panel7.ResumeLayout(false);
			this.panel7.PerformLayout();
			this.linerPanel38.ResumeLayout(false);
			this.linerPanel38.PerformLayout();
			this.tableLayoutPanel1.ResumeLayout(false);
			this.linerPanel39.ResumeLayout(false);
			this.linerPanel40.ResumeLayout(false);
			this.linerPanel41.ResumeLayout(false);
			this.linerPanel42.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			this.linerPanel24.ResumeLayout(false);
			this.linerPanel24.PerformLayout();
			this.linerPanel26.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();
        }
        #endregion
    }
}
