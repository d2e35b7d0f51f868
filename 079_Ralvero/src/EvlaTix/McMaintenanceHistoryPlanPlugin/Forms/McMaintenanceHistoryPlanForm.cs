/*
 * Lets the user set search conditions (a date range, a set of machines and an optional
 * maintenance-staff mail-address filter), asks the sequence object to search, and shows the result
 * as either a table or a calendar, with Excel export of whichever view is visible. The editor
 * component moves values both ways: editor_ConfigToCtl copies Condition and Config into the
 * controls, editor_CtlToConfig copies them back, and editor_Validate checks the condition. Load
 * sets up the selectors and draws both views once without a progress dialog. Shown and the update
 * button run SearchAndDraw, which searches and then redraws under a cancelable progress dialog.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls;
using EvlaTix.McMaintenanceHistoryPlanPlugin.Properties;
using EvlaTix.ViewerPluginBase;
using GalleVio;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.Forms
{
    public class McMaintenanceHistoryPlanForm : MdiChildFormBase
    {

        #region ■ﾌﾟﾛﾊﾟﾃｨ

        /// <summary>
        /// Supplies the Config and search condition, the machine lists and the search itself; it is
        /// assigned only by the constructor that takes a sequence.
        /// </summary>
        private McMaintenanceHistoryPlanSeq Seq { get; }
        private Config Config => Seq.Config;
        private SearchCondition Condition => Config.SearchCondition;
        /// <summary>
        /// The view currently shown. It is null until editor_ConfigToCtl first runs, so its type
        /// comparison always switches views on that first call.
        /// </summary>
        private IHistoryPlanCtrl VisibleCtrl { get; set; }

        #endregion

        /// <inheritdoc />
        public override string MenuId => ViewerPlugin.MenuId;

        #region ■ｺﾝｽﾄﾗｸﾀ

        public McMaintenanceHistoryPlanForm()
        {
            this.InitializeComponent();

            // ::MEMO:: 本関数を実行の都度 呼び出しているとデザイナが読み込め無くなる場合があるため、デザインモード時は除外しておく
            if(Program.IsDesignMode) return;

            Gui.Init(this);

            this.ChangeFont();
            this.RefreshTabIndex();

            // Replaces the designer's placeholder texts with resource strings looked up by the
            // numbers in Res.
            btnUpdate.Text = ResStr(Res.Update);
            ctrlDateRange.Text = ResStr(Res.Term);
            ctrlMcSelect.Text = ResStr(Res.MC);
            ctrlMaintenanceStaffMailAddress.SubText = ResStr(Res.YM_MailAddress);
            ctrlMaintenanceStaffMailAddress.Text = ResStr(Res.YM_StaffMailAddress);
            btnOutputExcel.Text = ResStr(Res.Excel);
            btnColumnVisibleConfig.Text = ResStr(Res.Visible);
            bbxDispleydData.FalseText = ResStr(Res.DataByDate);
            bbxDispleydData.TrueText = ResStr(Res.DataByList);
            label1.Text = ResStr(Res.DispData);

            this.ConfigTitle = ResStr(Res.SearchCondition);
            this.Text = ResStr(Res.FormTitle);
        }

        #endregion


        /// <summary>
        /// Chains to the parameterless constructor, so the localized texts are set before Seq is
        /// stored and both views are initialized with it.
        /// </summary>
        public McMaintenanceHistoryPlanForm(McMaintenanceHistoryPlanSeq seq)
            : this()
        {
            Seq = seq;

            this.ctrlHistoryPlanTable.Init(seq);
            this.ctrlHistoryPlanCalendar.Init(seq);
        }

        private void McMaintenanceHistoryPlanForm_Load(object sender,EventArgs e)
        {
            // Content and the Excel button stay hidden until SearchAndDraw reports a completed
            // draw.
            pnlContent.Visible = false;
            btnOutputExcel.Visible = false;

            ctrlHistoryPlanTable.ResetColumns();

            // The selection dialog opens with the items already in the control.
            ctrlMaintenanceStaffMailAddress.SelectFunc = () => AnyClass.SelectItems(this,ctrlMaintenanceStaffMailAddress.Text,ctrlMaintenanceStaffMailAddress.GetItems(),null);

            // Machines whose major type is virtual cannot be chosen.
            ctrlMcSelect.SelectFilter = mc => mc.MajorType.IsVirtual().Not();
            ctrlMcSelect.GetMcInfosFunc = () => Seq.AccesableMcs;
            // Only machines that pass the selector's validation are stored in the condition,
            // before editor.Update(false) pushes the condition into the controls.
            Condition.SelectedMcIdList = this.ctrlMcSelect.ValidateMcInfos(Seq.SelectedMcs).ToList(x => x.McId);

            editor.Update(false);
            Draw(false);
        }

        #region ■UI関係のイベント

        /// <summary>
        /// 表示された時
        /// </summary>
        private void McMaintenanceHistoryPlanForm_Shown(object sender,EventArgs e)
        {
            // フォームを再描画したあとデータを検索して描画
            this.Refresh();
            SearchAndDraw(true);
        }

        #region ○ｺﾝﾄﾛｰﾙ操作

        private void ctrl_Change(object sender,ConfigCtlChangeEventArgs e) => editor.Update(e.DoCtlToConfig);

        #endregion

        #region ○編集

        private void editor_ConfigToCtl(object sender,EventArgs e)
        {
            ctrlDateRange.Min = Condition.FromDate;
            ctrlDateRange.Max = Condition.ToDate;
            ctrlMcSelect.McInfos = Seq.SelectedMcs;
            this.ctrlMaintenanceStaffMailAddress.TitleChecked = Condition.MaintenanceStaffMailAddressFilterEnabled;
            this.ctrlMaintenanceStaffMailAddress.SetItems(Condition.MaintenanceStaffMailAddressList);

            // Table maps to the toggle's true side and Plan to its false side; editor_CtlToConfig
            // applies the reverse mapping.
            var execelFormat = this.Config.VisibleControlType == HistoryPlanControlType.Table;
            this.bbxDispleydData.Value = execelFormat;

            // Visibility is changed only when the requested view type differs from the one shown,
            // which avoids redundant toggling on every config push.
            if(this.VisibleCtrl?.Type != this.Config.VisibleControlType)
            {
                this.ctrlHistoryPlanTable.Visible = execelFormat;
                this.ctrlHistoryPlanCalendar.Visible = !execelFormat;
                this.VisibleCtrl = execelFormat ? this.ctrlHistoryPlanTable : this.ctrlHistoryPlanCalendar;

                // Column visibility settings apply only to the table view.
                this.btnColumnVisibleConfig.Visible = execelFormat;
            }
        }

        private void editor_CtlToConfig(object sender,EventArgs e)
        {
            Condition.FromDate = this.ctrlDateRange.Min;
            Condition.ToDate = this.ctrlDateRange.Max;
            Condition.SelectedMcIdList = this.ctrlMcSelect.McInfos.ToList(x => x.McId);
            Condition.MaintenanceStaffMailAddressFilterEnabled = this.ctrlMaintenanceStaffMailAddress.TitleChecked;
            Condition.MaintenanceStaffMailAddressList = this.ctrlMaintenanceStaffMailAddress.GetItems();
            this.Config.VisibleControlType = this.bbxDispleydData.Value ? HistoryPlanControlType.Table : HistoryPlanControlType.Plan;
        }

        private void editor_Validate(object sender,EventArgs e) => Condition.Validate();

        private void btnUpdate_Click(object sender,EventArgs e)
        {
            this.editor.Update();

            // With no machine selected, a warning is shown and no search runs.
            if(Condition.SelectedMcIdList.Any() == false)
            {
                MsgBox.Show(ResStr(Res.AttentionSelectionMC),ResStr(Res.Attention),MsgBoxButtons.OK,MessageBoxIcon.Warning);
                return;
            }

            SearchAndDraw(true);
        }

        #endregion

        #endregion

        /// <summary>
        /// Runs on the UI thread through BeginInvokeIfRequired. If the sequence reports the search
        /// as not done, the panel and Excel button keep their previous visibility. Otherwise they
        /// follow the result of Draw, so a cancelled draw hides them.
        /// </summary>
        public void SearchAndDraw(bool cancelable = false)
        {
            this.BeginInvokeIfRequired(() =>
            {
                this.editor.Update(false);
                var done = this.Seq.SearchHistoryAndPrepareDisplayData(cancelable);

                if(done == false) return;

                var display = Draw(cancelable);
                this.pnlContent.Visible = display;
                this.btnOutputExcel.Visible = display;
            });
        }

        /// <summary>
        /// With cancelable false, both views draw with null progress arguments and the method
        /// returns true. Otherwise both draw inside a cancelable progress dialog. done becomes true
        /// only when the calendar finishes and no cancellation is pending after either draw. It
        /// stays false if Skin.ExceptionResult handles an exception.
        /// </summary>
        private bool Draw(bool cancelable = false)
        {
            if(cancelable == false)
            {
                ctrlHistoryPlanTable.Draw(null);
                ctrlHistoryPlanCalendar.Draw(null);
                return true;
            }

            var done = false;
            Skin.ExceptionResult(() =>
            {
                Skin.CancelableProgress(ResStr(Res.Description),args =>
                {
                    this.BeginInvokeIfRequired(() =>
                    {
                        this.ctrlHistoryPlanTable.Draw(args);
                        if(args.CancellationPending) return;
                        this.ctrlHistoryPlanCalendar.Draw(args);
                        if(args.CancellationPending) return;
                        done = true;
                    });
                });
            });

            return done;
        }

        private void btnColumnVisibleConfig_Click(object sender,EventArgs e)
        {
            // Opens the table's column visibility selection. The button for it is shown only while
            // the table view is active.
            ctrlHistoryPlanTable.SelectVisibleClms();
        }

        private void btnOutputExcel_Click(object sender,EventArgs e)
        {
            // Export runs only while results are displayed, and then only for the active view.
            if(pnlContent.Visible == false) return;

            VisibleCtrl?.ExportExcel();
        }

        private void bbxDispleydData_ValueChanged(object sender,EventArgs e)
        {
            // Writes the new toggle value into Config.VisibleControlType, which editor_ConfigToCtl
            // uses to choose the shown view.
            this.editor.Update();
        }

        /// <summary>
        /// Numbers used as keys into the plugin's resource strings for this form.
        /// </summary>
        private static class Res
        {
            public const int AttentionSelectionMC = 1;
            public const int Attention = 2;
            public const int Description = 3;
            public const int Update = 4;
            public const int Term = 5;
            public const int MC = 6;
            public const int YM_MailAddress = 7;
            public const int YM_StaffMailAddress = 8;
            public const int Excel = 9;
            public const int Visible = 10;
            public const int DataByDate = 11;
            public const int DataByList = 12;
            public const int DispData = 13;
            public const int SearchCondition = 14;
            public const int FormTitle = 15;
        }

        /// <summary>
        /// Every lookup uses the form's own section name, so these numbers are scoped to this form.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("McMaintenanceHistoryPlanForm",no);

        #region Windows Form Designer generated code

        private System.ComponentModel.IContainer components = null;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
        private System.Windows.Forms.Panel pnlContent;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel panel4;
        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl ctrlDateRange;
        private EvlaTix.KMV.Controls.CheckableMcSelectCtrl ctrlMcSelect;
        private EvlaTix.KMV.Controls.CheckableStringsSelectCtrl ctrlMaintenanceStaffMailAddress;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnColumnVisibleConfig;
        private System.Windows.Forms.Panel panel3;
        private EvlaTix.KMLib.Controls.KmButton btnOutputExcel;
        private Ralvero.Common.UI.BoolBox bbxDispleydData;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel2;
        private EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls.HistoryPlanTableCtrl ctrlHistoryPlanTable;
        private EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls.HistoryPlanCalendarCtrl ctrlHistoryPlanCalendar;

        /// <summary>
        /// The editor is created with the components container, so disposing the container disposes
        /// the editor as well.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if(disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Also fills the panels inherited from the base form (pnlConfig, pnlTool, pnlMain,
        /// pnlConfigTool, pnlBottom). The texts wrapped in bars are replaced in the constructor,
        /// and the date range bounds are overwritten from Condition by editor_ConfigToCtl.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McMaintenanceHistoryPlanForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.pnlContent = new System.Windows.Forms.Panel();
            this.ctrlHistoryPlanCalendar = new EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls.HistoryPlanCalendarCtrl();
            this.ctrlHistoryPlanTable = new EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls.HistoryPlanTableCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel4 = new System.Windows.Forms.Panel();
            this.ctrlDateRange = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.ctrlMcSelect = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.ctrlMaintenanceStaffMailAddress = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnOutputExcel = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnColumnVisibleConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.bbxDispleydData = new Ralvero.Common.UI.BoolBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlContent.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.ctrlMaintenanceStaffMailAddress);
            this.pnlConfig.Controls.Add(this.panel1);
            this.pnlConfig.Controls.Add(this.ctrlMcSelect);
            this.pnlConfig.Controls.Add(this.panel4);
            this.pnlConfig.Controls.Add(this.ctrlDateRange);
            this.pnlConfig.Padding = new System.Windows.Forms.Padding(3);
            this.pnlConfig.Size = new System.Drawing.Size(280, 553);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.label1);
            this.pnlTool.Controls.Add(this.panel2);
            this.pnlTool.Controls.Add(this.bbxDispleydData);
            this.pnlTool.Controls.Add(this.btnColumnVisibleConfig);
            this.pnlTool.Controls.Add(this.panel3);
            this.pnlTool.Controls.Add(this.btnOutputExcel);
            this.pnlTool.Size = new System.Drawing.Size(1264, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlContent);
            this.pnlMain.Location = new System.Drawing.Point(290, 38);
            this.pnlMain.Size = new System.Drawing.Size(974, 643);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            this.pnlConfigTool.Size = new System.Drawing.Size(280, 60);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 681);
            this.pnlBottom.Size = new System.Drawing.Size(1264, 0);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnUpdate);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(280, 60);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnUpdate.Image = null;
            this.btnUpdate.Location = new System.Drawing.Point(60, 5);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(160, 50);
            this.btnUpdate.TabIndex = 0;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // pnlContent
            // 
            this.pnlContent.Controls.Add(this.ctrlHistoryPlanCalendar);
            this.pnlContent.Controls.Add(this.ctrlHistoryPlanTable);
            this.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlContent.Location = new System.Drawing.Point(0, 0);
            this.pnlContent.Name = "pnlContent";
            this.pnlContent.Size = new System.Drawing.Size(974, 643);
            this.pnlContent.TabIndex = 3;
            // 
            // ctrlHistoryPlanCalendar
            // 
            this.ctrlHistoryPlanCalendar.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlHistoryPlanCalendar.Location = new System.Drawing.Point(0, 0);
            this.ctrlHistoryPlanCalendar.Name = "ctrlHistoryPlanCalendar";
            this.ctrlHistoryPlanCalendar.Size = new System.Drawing.Size(974, 643);
            this.ctrlHistoryPlanCalendar.TabIndex = 1;
            // 
            // ctrlHistoryPlanTable
            // 
            this.ctrlHistoryPlanTable.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlHistoryPlanTable.Location = new System.Drawing.Point(0, 0);
            this.ctrlHistoryPlanTable.Name = "ctrlHistoryPlanTable";
            this.ctrlHistoryPlanTable.Size = new System.Drawing.Size(974, 643);
            this.ctrlHistoryPlanTable.TabIndex = 0;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(3, 109);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(274, 5);
            this.panel4.TabIndex = 3;
            // 
            // ctrlDateRange
            // 
            this.ctrlDateRange.AutoSize = true;
            this.ctrlDateRange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlDateRange.CustomFormat = "";
            this.ctrlDateRange.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlDateRange.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlDateRange.Location = new System.Drawing.Point(3, 3);
            this.ctrlDateRange.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlDateRange.Max = new System.DateTime(2023, 12, 15, 0, 0, 0, 0);
            this.ctrlDateRange.Min = new System.DateTime(2019, 6, 12, 0, 0, 0, 0);
            this.ctrlDateRange.Name = "ctrlDateRange";
            this.ctrlDateRange.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlDateRange.Size = new System.Drawing.Size(274, 106);
            this.ctrlDateRange.TabIndex = 72;
            this.ctrlDateRange.Text = "||期間||";
            this.ctrlDateRange.TitleCheckBoxVisible = false;
            this.ctrlDateRange.TitleChecked = true;
            this.ctrlDateRange.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // ctrlMcSelect
            // 
            this.ctrlMcSelect.AutoSize = true;
            this.ctrlMcSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcSelect.CanMultiSelect = true;
            this.ctrlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlMcSelect.Location = new System.Drawing.Point(3, 114);
            this.ctrlMcSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlMcSelect.Name = "ctrlMcSelect";
            this.ctrlMcSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlMcSelect.SelectedUpperLimit = int.MaxValue;
            this.ctrlMcSelect.Size = new System.Drawing.Size(274, 75);
            this.ctrlMcSelect.TabIndex = 83;
            this.ctrlMcSelect.Text = "||設備||";
            this.ctrlMcSelect.TitleCheckBoxVisible = false;
            this.ctrlMcSelect.TitleChecked = true;
            this.ctrlMcSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // ctrlMaintenanceStaffMailAddress
            // 
            this.ctrlMaintenanceStaffMailAddress.AutoSize = true;
            this.ctrlMaintenanceStaffMailAddress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMaintenanceStaffMailAddress.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMaintenanceStaffMailAddress.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlMaintenanceStaffMailAddress.Location = new System.Drawing.Point(3, 194);
            this.ctrlMaintenanceStaffMailAddress.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlMaintenanceStaffMailAddress.Name = "ctrlMaintenanceStaffMailAddress";
            this.ctrlMaintenanceStaffMailAddress.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlMaintenanceStaffMailAddress.Size = new System.Drawing.Size(274, 92);
            this.ctrlMaintenanceStaffMailAddress.SubText = "||メールアドレス||";
            this.ctrlMaintenanceStaffMailAddress.TabIndex = 50;
            this.ctrlMaintenanceStaffMailAddress.Text = "||保全担当者メールアドレス||";
            this.ctrlMaintenanceStaffMailAddress.TitleCheckBoxVisible = true;
            this.ctrlMaintenanceStaffMailAddress.TitleChecked = true;
            this.ctrlMaintenanceStaffMailAddress.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(3, 189);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(274, 5);
            this.panel1.TabIndex = 4;
            // 
            // btnOutputExcel
            // 
            this.btnOutputExcel.AutoSize = true;
            this.btnOutputExcel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnOutputExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOutputExcel.BackgroundImage")));
            this.btnOutputExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOutputExcel.BackgroundSize = 0;
            this.btnOutputExcel.DisabledImage = null;
            this.btnOutputExcel.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnOutputExcel.EnabledImage = null;
            this.btnOutputExcel.FillColor = System.Drawing.Color.Transparent;
            this.btnOutputExcel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOutputExcel.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnOutputExcel.Image = Properties.Resources.Excel20;
            this.btnOutputExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnOutputExcel.Location = new System.Drawing.Point(2, 2);
            this.btnOutputExcel.Name = "btnOutputExcel";
            this.btnOutputExcel.Size = new System.Drawing.Size(168, 30);
            this.btnOutputExcel.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnOutputExcel.TabIndex = 4;
            this.btnOutputExcel.Text = "||EXCELファイル出力||";
            this.btnOutputExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOutputExcel.UseVisualStyleBackColor = true;
            this.btnOutputExcel.Click += new System.EventHandler(this.btnOutputExcel_Click);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel3.Location = new System.Drawing.Point(170, 2);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(3, 30);
            this.panel3.TabIndex = 5;
            // 
            // btnColumnVisibleConfig
            // 
            this.btnColumnVisibleConfig.AutoSize = true;
            this.btnColumnVisibleConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnColumnVisibleConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnColumnVisibleConfig.BackgroundImage")));
            this.btnColumnVisibleConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnColumnVisibleConfig.BackgroundSize = 0;
            this.btnColumnVisibleConfig.DisabledImage = null;
            this.btnColumnVisibleConfig.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnColumnVisibleConfig.EnabledImage = null;
            this.btnColumnVisibleConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnColumnVisibleConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.btnColumnVisibleConfig.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnColumnVisibleConfig.Image = Properties.Resources.Select20;
            this.btnColumnVisibleConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnColumnVisibleConfig.Location = new System.Drawing.Point(173, 2);
            this.btnColumnVisibleConfig.Name = "btnColumnVisibleConfig";
            this.btnColumnVisibleConfig.Size = new System.Drawing.Size(128, 30);
            this.btnColumnVisibleConfig.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnColumnVisibleConfig.TabIndex = 6;
            this.btnColumnVisibleConfig.Text = "||列表示設定||";
            this.btnColumnVisibleConfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnColumnVisibleConfig.UseVisualStyleBackColor = true;
            this.btnColumnVisibleConfig.Click += new System.EventHandler(this.btnColumnVisibleConfig_Click);
            // 
            // bbxDispleydData
            // 
            this.bbxDispleydData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.bbxDispleydData.Dock = System.Windows.Forms.DockStyle.Right;
            this.bbxDispleydData.FalseText = "||日付別||";
            this.bbxDispleydData.IsVertical = false;
            this.bbxDispleydData.Location = new System.Drawing.Point(1082, 2);
            this.bbxDispleydData.Name = "bbxDispleydData";
            this.bbxDispleydData.ReversArrange = false;
            this.bbxDispleydData.Size = new System.Drawing.Size(180, 30);
            this.bbxDispleydData.Style = default(Ralvero.Common.UI.BoolBoxStyle);
            this.bbxDispleydData.TabIndex = 7;
            this.bbxDispleydData.TrueText = "||一覧||";
            this.bbxDispleydData.Value = true;
            this.bbxDispleydData.ValueChanged += new System.EventHandler(this.bbxDispleydData_ValueChanged);
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel2.Location = new System.Drawing.Point(1067, 2);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(15, 30);
            this.panel2.TabIndex = 8;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Right;
            this.label1.Location = new System.Drawing.Point(931, 2);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(136, 30);
            this.label1.TabIndex = 9;
            this.label1.Text = "||表示データ||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // McMaintenanceHistoryPlanForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1264, 681);
            this.ConfigPanelWidth = 280;
            this.ConfigTitle = "||検索条件||";
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "McMaintenanceHistoryPlanForm";
            this.Text = "||保全履歴・予定||";
            this.Load += new System.EventHandler(this.McMaintenanceHistoryPlanForm_Load);
            this.Shown += new System.EventHandler(this.McMaintenanceHistoryPlanForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlContent.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion
    }
}
