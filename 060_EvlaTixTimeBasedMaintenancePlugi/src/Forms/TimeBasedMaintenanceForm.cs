/*
 * Shows time-based maintenance items for the machines picked in a search panel. The search panel
 * has a date range and a machine tree; the header has a machine combo; the content area shows
 * details for one machine and a table. The Editor copies values between those controls and
 * Seq.Config.SearchCondition through its ConfigToCtl, CtlToConfig and Validate events. Update asks
 * Seq to reload the data and refills the combo. Selecting a combo entry calls Seq.SelectMc and
 * then Draw. Load, Shown and every handler read Seq, so the form must be built through the
 * constructor that takes a sequence.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.McImages;
using EvlaTix.KMLib.TimeBasedMaintenances;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using MachineInfo = EvlaTix.KMLib.MachineInfo;

namespace EvlaTix.TimeBasedMaintenancePlugin.Forms
{
    public class TimeBasedMaintenanceForm : MdiChildFormBase
    {
        private System.ComponentModel.IContainer components;
        private EvlaTix.KMLib.Controls.SelectMcView ctvMc;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
        private System.Windows.Forms.Panel pnlContent;
        private Ralvero.Common.UI.LinerPanel pnlHeader;
        private System.Windows.Forms.ComboBox cboMc;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnMcSetting;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.Caption capCautionShortageMcInfo;
        private Ralvero.Common.UI.Caption caption1;
        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl ctrlDateRange;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.TimeBasedMaintenances.McMaintenanceInfoCtrl ctrlMcMaintenanceInfo;
        private EvlaTix.KMLib.TimeBasedMaintenances.McMaintenanceTableCtrl ctrlMcMaintenanceTbl;
        private System.Windows.Forms.Panel pnlSep;
        private System.Windows.Forms.Panel panel4;

        /// <summary>
        /// Holds the selection, loaded items and images this form draws from; it is set only by the
        /// constructor that takes a sequence.
        /// </summary>
        private TimeBasedMaintenanceSeq Seq { get; }

        private Config Config
        {
            get { return Seq.Config; }
        }

        private McMaintenanceItemSearchCondition Condition
        {
            get { return this.Config.SearchCondition; }
        }

        public TimeBasedMaintenanceForm()
        {
            InitializeComponent();
            // In the designer, this returns before the runtime setup and before the resource
            // strings replace the placeholder texts.
            if (ViewerPluginBase.Program.IsDesignMode)
            {
                return;
            }
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            btnUpdate.Text = ResStr(7);
            btnMcSetting.Text = ResStr(9);
            label1.Text = ResStr(10);
            caption1.Text = ResStr(11);
            ctrlDateRange.Text = ResStr(12);
            base.ConfigTitle = ResStr(13);
            this.Text = ResStr(14);
            capCautionShortageMcInfo.Text = ResStr(15);
        }

        public override string MenuId
        {
            get { return ViewerPlugin.MenuId; }
        }

        /// <summary>
        /// Chains to the parameterless constructor, so all controls exist before the table is
        /// initialised with the sequence.
        /// </summary>
        public TimeBasedMaintenanceForm(TimeBasedMaintenanceSeq seq) : this()
        {
            Seq = seq;
            ctrlMcMaintenanceTbl.Init(seq);
        }

        private void TimeBasedMaintenanceForm_Load(object sender, EventArgs e)
        {
            // The filter is set before Mcs is assigned, which keeps virtual machine types out of
            // the tree.
            ctvMc.SetFilter(mc => mc.MajorType.IsVirtual().Not());
            ctvMc.Mcs = Seq.Mcs;
            // Passing false matches what ctrl_Change passes when the event's DoCtlToConfig is
            // false. The tree's machine infos are then validated, and a full Update follows.
            editor.Update(false);
            ctvMc.ValidateMcInfos();
            editor.Update();
            ctvMc.ExpandSeletedOnly();
            ctrlMcMaintenanceTbl.ResetColumns();
            Draw(false);
        }

        private void TimeBasedMaintenanceForm_Shown(object sender, EventArgs e)
        {
            // Paints the form before the first load, which may be long and can be cancelled.
            this.Refresh();
            Update(null, true, true);
        }

        /// <summary>
        /// The date range raises CtlChange with its own flag. The machine tree's Validated event
        /// uses the plain overload below.
        /// </summary>
        private void ctrl_Change(object sender, ConfigCtlChangeEventArgs e)
        {
            editor.Update(e.DoCtlToConfig);
        }

        private void ctrl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            ctrlDateRange.Min = Condition.InspectionScheguledFromDate;
            ctrlDateRange.Max = Condition.InspectionScheguledToDate;
            // Machines are matched by McId. Stored ids with no matching machine in Mcs are dropped
            // from the selection.
            ctvMc.SetSelectedValues<MachineInfo>(ctvMc.Mcs.Where(x => Condition.SelectedMcIdList.Contains(x.McId)).ToList());
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Condition.InspectionScheguledFromDate = ctrlDateRange.Min;
            Condition.InspectionScheguledToDate = ctrlDateRange.Max;
            Condition.SelectedMcIdList = ctvMc.GetSelectedValues().ToList<MachineInfo, string>(x => x.McId);
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Condition.Validate();
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            editor.Update();
            Update(null, true, true);
        }

        public void Update(MachineInfo firstSelectMcInfo = null, bool resetDisplayCondition = true, bool cancelable = true)
        {
            // Marshals to the UI thread when needed, so Update can be called from outside it.
            this.BeginInvokeIfRequired(() =>
            {
                editor.Update(false);
                // A false result, such as a cancelled load, leaves the combo and the drawing
                // unchanged.
                if (Seq.UpdateMcMaintenanceItemsAndGetMcImgs(resetDisplayCondition, cancelable).Not())
                {
                    return;
                }
                cboMc.Items.Set<MachineInfo>(Seq.GetSelectedMcItems(), Seq.ConvertMcItemToName);
                // With no selected machines, the combo is left with the empty list and the view is
                // redrawn with no machine.
                if (Seq.SelectedMcs.Any().Not())
                {
                    Seq.SelectNoMc();
                    Draw(false);
                    return;
                }
                // Example: with no first machine, the index is 0. With a McId that is not in the
                // list, FindIndex gives -1, which is clamped to 0.
                int index = firstSelectMcInfo == null
                    ? 0
                    : Seq.GetSelectedMcItems().FindIndex(x => x.McId == firstSelectMcInfo.McId);
                index = index < 0 ? 0 : index;
                // Resetting to -1 first makes the next assignment raise SelectedValueChanged even
                // when the index is unchanged, so the reloaded data is drawn.
                cboMc.SelectedIndex = -1;
                cboMc.SelectedIndex = index;
            });
        }

        private void cboMc_SelectedValueChanged(object sender, EventArgs e)
        {
            // Ignores the -1 reset that Update sets.
            if (cboMc.SelectedIndex == -1)
            {
                return;
            }
            Seq.SelectMc((cboMc.SelectedItem as Nameable<MachineInfo>)?.Value);
            Draw(false);
        }

        /// <summary>
        /// With onlyMcInfo true, only the machine panel and the caution caption are redrawn; the
        /// image edit path uses this.
        /// </summary>
        private void Draw(bool onlyMcInfo = false)
        {
            Skin.Progress(ResStr(3), () =>
            {
                // A clone is passed, so the control does not share Seq's bitmap.
                ctrlMcMaintenanceInfo.Draw(Seq.DisplayMc, Seq.DisplayMcImg?.Clone() as Bitmap);
                ctrlMcMaintenanceInfo.SetForMcInfoShortage(new Action(ManageLoggerConfig));
                capCautionShortageMcInfo.Visible = Seq.DisplayMc?.CheckShortageMcMaintenanceInfo() ?? false;
                if (onlyMcInfo)
                {
                    return;
                }
                ctrlMcMaintenanceTbl.Visible = Seq.DisplayMcs.Any();
                ctrlMcMaintenanceTbl.Draw();
                bool hasDisplayMc = Seq.DisplayMc != null;
                ctrlMcMaintenanceInfo.Visible = hasDisplayMc;
                // The separator shows only while the machine panel is hidden.
                pnlSep.Visible = hasDisplayMc.Not();
                btnMcSetting.Visible = Seq.DisplayMcIsFullAccess;
            });
        }

        private void btnMcSetting_Click(object sender, EventArgs e)
        {
            // The button is hidden for machines without full access, and this check repeats that
            // rule.
            if (Seq.DisplayMcIsFullAccess.Not())
            {
                return;
            }
            var items = new List<KmSelectFormItem<Action>>();
            if (ViewerPluginBase.Program.Viewer.LoggerConfigManageSupport)
            {
                // The logger entry is offered only when the viewer supports logger config
                // management.
                items.Add(ResStr(4), new Action(ManageLoggerConfig), Properties.Resources.LoggerConfig_Menu);
            }
            items.Add(ResStr(5), new Action(() =>
            {
                if (McImgSeq.ShowAndEdit(Seq.DisplayMc, this).Not())
                {
                    return;
                }
                // After a confirmed image edit, the image is reloaded and only the machine panel
                // is redrawn.
                Seq.ReloadDisplayMcImg();
                Draw(true);
            }), KMLib.Properties.Resources.Picture);
            if (items.IsNullOrEmpty())
            {
                return;
            }
            var form = new KmSelectForm<Action>() { Size = new Size(500, 500), Text = ResStr(6) };
            form.SetItems(items);
            form.ShowDialogAndDispose(this);
            if (form.DialogResult.IsNotOk())
            {
                return;
            }
            // The chosen action runs after the dialog has closed, and only on an OK result.
            form.SelectedValue.Invoke();
        }

        /// <summary>
        /// Also handed to the machine panel for its shortage link. It does nothing without viewer
        /// support or without a non-blank McId.
        /// </summary>
        private void ManageLoggerConfig()
        {
            if (ViewerPluginBase.Program.Viewer.LoggerConfigManageSupport.Not())
            {
                return;
            }
            MachineInfo mc = Seq.DisplayMc;
            if (mc == null || mc.McId.IsNullOrWhiteSpace())
            {
                return;
            }
            ViewerPluginBase.Program.Viewer.ShowLoggerConfigManage(Seq.DisplayMc.McId);
        }

        /// <summary>
        /// Looks up this form's localised text by its number under the form's key.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("TimeBasedMaintenanceForm", no);
        }

        protected override void Dispose(bool disposing)
        {
            // components owns the Editor, which is constructed with it.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout. The "||...||" texts are replaced by ResStr in the constructor, and the
        /// date range values are overwritten by ConfigToCtl.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(TimeBasedMaintenanceForm));
            this.ctvMc = new EvlaTix.KMLib.Controls.SelectMcView();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.pnlContent = new System.Windows.Forms.Panel();
            this.ctrlMcMaintenanceTbl = new EvlaTix.KMLib.TimeBasedMaintenances.McMaintenanceTableCtrl();
            this.ctrlMcMaintenanceInfo = new EvlaTix.KMLib.TimeBasedMaintenances.McMaintenanceInfoCtrl();
            this.pnlHeader = new Ralvero.Common.UI.LinerPanel();
            this.capCautionShortageMcInfo = new Ralvero.Common.UI.Caption();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnMcSetting = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.cboMc = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.ctrlDateRange = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlSep = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlContent.SuspendLayout();
            this.pnlHeader.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.ctvMc);
            this.pnlConfig.Controls.Add(this.panel4);
            this.pnlConfig.Controls.Add(this.caption1);
            this.pnlConfig.Controls.Add(this.ctrlDateRange);
            this.pnlConfig.Padding = new System.Windows.Forms.Padding(3);
            this.pnlConfig.Size = new System.Drawing.Size(280, 591);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlContent);
            this.pnlMain.Controls.Add(this.pnlSep);
            this.pnlMain.Controls.Add(this.pnlHeader);
            this.pnlMain.Location = new System.Drawing.Point(290, 0);
            this.pnlMain.Size = new System.Drawing.Size(1111, 681);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            this.pnlConfigTool.Size = new System.Drawing.Size(280, 60);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 681);
            this.pnlBottom.Size = new System.Drawing.Size(1401, 0);
            // 
            // ctvMc
            // 
            this.ctvMc.AllExpandEnabled = true;
            this.ctvMc.AllSelectEnabled = true;
            this.ctvMc.BackColor = System.Drawing.SystemColors.ControlLight;
            this.ctvMc.BranchVisible = true;
            this.ctvMc.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctvMc.Items = null;
            this.ctvMc.Location = new System.Drawing.Point(3, 134);
            this.ctvMc.MajorSelectVisible = false;
            this.ctvMc.MultiSelect = true;
            this.ctvMc.Name = "ctvMc";
            this.ctvMc.SelectedCountVisible = true;
            this.ctvMc.SelectedUpperLimit = int.MaxValue;
            this.ctvMc.Size = new System.Drawing.Size(274, 454);
            this.ctvMc.SortOrder = System.Windows.Forms.SortOrder.None;
            this.ctvMc.TabIndex = 0;
            this.ctvMc.TreeBackColor = System.Drawing.SystemColors.Window;
            this.ctvMc.TreeBorderStyle = System.Windows.Forms.BorderStyle.None;
            this.ctvMc.TreeForeColor = System.Drawing.SystemColors.WindowText;
            this.ctvMc.Validated += new System.EventHandler(this.ctrl_Change);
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
            this.pnlContent.Controls.Add(this.ctrlMcMaintenanceTbl);
            this.pnlContent.Controls.Add(this.ctrlMcMaintenanceInfo);
            this.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlContent.Location = new System.Drawing.Point(0, 43);
            this.pnlContent.Name = "pnlContent";
            this.pnlContent.Size = new System.Drawing.Size(1111, 638);
            this.pnlContent.TabIndex = 3;
            // 
            // ctrlMcMaintenanceTbl
            // 
            this.ctrlMcMaintenanceTbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlMcMaintenanceTbl.Location = new System.Drawing.Point(0, 60);
            this.ctrlMcMaintenanceTbl.Margin = new System.Windows.Forms.Padding(4);
            this.ctrlMcMaintenanceTbl.Name = "ctrlMcMaintenanceTbl";
            this.ctrlMcMaintenanceTbl.Size = new System.Drawing.Size(1111, 578);
            this.ctrlMcMaintenanceTbl.TabIndex = 1;
            // 
            // ctrlMcMaintenanceInfo
            // 
            this.ctrlMcMaintenanceInfo.AutoSize = true;
            this.ctrlMcMaintenanceInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcMaintenanceInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcMaintenanceInfo.IsAllDisplayed = false;
            this.ctrlMcMaintenanceInfo.Location = new System.Drawing.Point(0, 0);
            this.ctrlMcMaintenanceInfo.MinimumSize = new System.Drawing.Size(600, 0);
            this.ctrlMcMaintenanceInfo.Name = "ctrlMcMaintenanceInfo";
            this.ctrlMcMaintenanceInfo.Size = new System.Drawing.Size(1111, 60);
            this.ctrlMcMaintenanceInfo.TabIndex = 0;
            // 
            // pnlHeader
            // 
            this.pnlHeader.Controls.Add(this.capCautionShortageMcInfo);
            this.pnlHeader.Controls.Add(this.panel3);
            this.pnlHeader.Controls.Add(this.btnMcSetting);
            this.pnlHeader.Controls.Add(this.panel2);
            this.pnlHeader.Controls.Add(this.cboMc);
            this.pnlHeader.Controls.Add(this.label1);
            this.pnlHeader.Controls.Add(this.panel1);
            this.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeader.Header.FontSize = 0F;
            this.pnlHeader.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlHeader.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlHeader.Header.Text = "";
            this.pnlHeader.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlHeader.Header.Visible = false;
            this.pnlHeader.Header.Width = 150;
            this.pnlHeader.Location = new System.Drawing.Point(0, 0);
            this.pnlHeader.Name = "pnlHeader";
            this.pnlHeader.Padding = new System.Windows.Forms.Padding(3);
            this.pnlHeader.Size = new System.Drawing.Size(1111, 38);
            this.pnlHeader.TabIndex = 1;
            this.pnlHeader.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlHeader.UnderlineVisible = false;
            // 
            // capCautionShortageMcInfo
            // 
            this.capCautionShortageMcInfo.AutoSize = true;
            this.capCautionShortageMcInfo.CaptionBackColor = System.Drawing.Color.Yellow;
            this.capCautionShortageMcInfo.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.capCautionShortageMcInfo.ForeColor = System.Drawing.Color.Black;
            this.pnlHeader.SetHorizontalDock(this.capCautionShortageMcInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.capCautionShortageMcInfo.Location = new System.Drawing.Point(716, 3);
            this.capCautionShortageMcInfo.MinimumSize = new System.Drawing.Size(180, 0);
            this.capCautionShortageMcInfo.Name = "capCautionShortageMcInfo";
            this.capCautionShortageMcInfo.Size = new System.Drawing.Size(550, 32);
            this.capCautionShortageMcInfo.Style = Ralvero.Common.UI.CaptionStyle.Box;
            this.capCautionShortageMcInfo.TabIndex = 5;
            this.capCautionShortageMcInfo.TabStop = false;
            this.capCautionShortageMcInfo.Text = "||設備情報に未入力箇所が有ります。設備設定を行ってください。||";
            this.pnlHeader.SetVerticalDock(this.capCautionShortageMcInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel3
            // 
            this.pnlHeader.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(713, 3);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(3, 32);
            this.panel3.TabIndex = 4;
            this.pnlHeader.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnMcSetting
            // 
            this.btnMcSetting.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSetting.BackgroundImage")));
            this.btnMcSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSetting.BackgroundSize = 0;
            this.btnMcSetting.DisabledImage = null;
            this.btnMcSetting.EnabledImage = null;
            this.btnMcSetting.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSetting.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMcSetting.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlHeader.SetHorizontalDock(this.btnMcSetting, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMcSetting.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnMcSetting.Location = new System.Drawing.Point(605, 3);
            this.btnMcSetting.Name = "btnMcSetting";
            this.btnMcSetting.Size = new System.Drawing.Size(108, 32);
            this.btnMcSetting.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMcSetting.TabIndex = 3;
            this.btnMcSetting.Text = "||設備設定||";
            this.btnMcSetting.UseVisualStyleBackColor = true;
            this.pnlHeader.SetVerticalDock(this.btnMcSetting, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnMcSetting.Click += new System.EventHandler(this.btnMcSetting_Click);
            // 
            // panel2
            // 
            this.pnlHeader.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(602, 3);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(3, 32);
            this.panel2.TabIndex = 2;
            this.pnlHeader.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboMc
            // 
            this.cboMc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboMc.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.cboMc.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cboMc.FormattingEnabled = true;
            this.pnlHeader.SetHorizontalDock(this.cboMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboMc.Location = new System.Drawing.Point(100, 8);
            this.cboMc.Margin = new System.Windows.Forms.Padding(3, 0, 0, 3);
            this.cboMc.Name = "cboMc";
            this.cboMc.Size = new System.Drawing.Size(502, 23);
            this.cboMc.TabIndex = 0;
            this.pnlHeader.SetVerticalDock(this.cboMc, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboMc.SelectedValueChanged += new System.EventHandler(this.cboMc_SelectedValueChanged);
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlHeader.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(6, 3);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(94, 32);
            this.label1.TabIndex = 6;
            this.label1.Text = "||表示設備||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlHeader.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel1
            // 
            this.pnlHeader.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(3, 32);
            this.panel1.TabIndex = 1;
            this.pnlHeader.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.ForeColor = System.Drawing.Color.White;
            this.caption1.Location = new System.Drawing.Point(3, 109);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(274, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 1;
            this.caption1.TabStop = false;
            this.caption1.Text = "||設備一覧||";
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
            this.ctrlDateRange.Max = new System.DateTime(2023, 12, 19, 0, 0, 0, 0);
            this.ctrlDateRange.Min = new System.DateTime(2023, 3, 17, 0, 0, 0, 0);
            this.ctrlDateRange.Name = "ctrlDateRange";
            this.ctrlDateRange.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlDateRange.Size = new System.Drawing.Size(274, 106);
            this.ctrlDateRange.TabIndex = 2;
            this.ctrlDateRange.Text = "||点検予定期間||";
            this.ctrlDateRange.TitleCheckBoxVisible = false;
            this.ctrlDateRange.TitleChecked = true;
            this.ctrlDateRange.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // pnlSep
            // 
            this.pnlSep.BackColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSep.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSep.Location = new System.Drawing.Point(0, 38);
            this.pnlSep.Name = "pnlSep";
            this.pnlSep.Size = new System.Drawing.Size(1111, 5);
            this.pnlSep.TabIndex = 7;
            this.pnlSep.Visible = false;
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(3, 129);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(274, 5);
            this.panel4.TabIndex = 3;
            // 
            // TimeBasedMaintenanceForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1401, 681);
            this.ConfigPanelWidth = 280;
            this.ConfigTitle = "||検索条件||";
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "TimeBasedMaintenanceForm";
            this.Text = "||定期点検||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.TimeBasedMaintenanceForm_Load);
            this.Shown += new System.EventHandler(this.TimeBasedMaintenanceForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlContent.ResumeLayout(false);
            this.pnlContent.PerformLayout();
            this.pnlHeader.ResumeLayout(false);
            this.pnlHeader.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
