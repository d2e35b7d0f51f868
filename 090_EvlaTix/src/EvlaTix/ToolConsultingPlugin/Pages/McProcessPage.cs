/*
 * A wizard step where the user picks a requester, machine, shank type, torque chart and target
 * process through buttons, and types five process fields into text boxes. After a button's Seq
 * dialog returns, the page calls OnCtlChange(false); after a text box's Validated event, it calls
 * OnCtlChange(true). Flow defines, in order, how the shared Info object drives button captions,
 * enabled states, text bindings and panel colours. GoForward validates everything and then passes
 * Current on to ToolPage.
 */
using System.ComponentModel;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.ToolConsultings;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using GalleVio;
using System;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    internal partial class McProcessPage : PageBase
    {
        public McProcessPage()
        {
            InitializeComponent();
            // In design mode the constructor stops here, so the designer shows the literal header
            // texts from InitializeComponent instead of resource strings.
            if (Program.IsDesignMode) return;
            pnlMaterial.Header.Text = ResStr(3);
            pnlProcessName.Header.Text = ResStr(4);
            pnlWorkPartsName.Header.Text = ResStr(5);
            pnlWorkPartsNo.Header.Text = ResStr(6);
            pnlMainPrgNo.Header.Text = ResStr(7);
            pnlProcess.Header.Text = ResStr(8);
            linerPanel5.Header.Text = ResStr(9);
            pnlShankType.Header.Text = ResStr(10);
            pnlMc.Header.Text = ResStr(11);
            pnlToolMaker.Header.Text = ResStr(12);
            label2.Text = ResStr(13);
        }

        /// <summary>
        /// Created once per page; the same instance is exposed through CurrentInfo and handed to
        /// ToolPage, so it carries the collected state to the next step.
        /// </summary>
        private ToolConsultingCurrentInfo Current { get; } = new ToolConsultingCurrentInfo();

        public override bool CanUseStep => true;

        public override bool CanUseSubStep => true;

        public override int SubStepNo => 1;

        public override bool InfoLabelVisible => true;

        public override ToolConsultingCurrentInfo CurrentInfo => Current;

        public override bool StartPageButtonVisible => false;

        public override void GoForward()
        {
            // Validation runs before navigation; ToolPage gets Current and null as its second
            // argument.
            ValidateAll();
            NavigationFrame.Navigate(new ToolPage(Current, null));
        }

        protected override void ValidateAllInner()
        {
            // Passes the same true flag that text box edits use, then validates the login id, the
            // machine and the process in that order.
            OnCtlChange(true);
            Info.Maker.ValidateLoginId();
            Info.Mc.ValidateAll();
            Info.Process.ValidateAll();
        }

        private void ctl_CtlChange(object sender, EventArgs e) => OnCtlChange(true);

        /// <summary>
        /// Built anew on each get. Steps run in the order added: button captions and enabled flags
        /// first, then each text box's Enabled before its binding, and the panel colour pass last.
        /// </summary>
        protected override EditorFlow<ToolConsultingInfo> Flow
        {
            get
            {
                var flow = new EditorFlow<ToolConsultingInfo>(Info);
                flow.Add(_ => SetSelectButton(btnToolMaker, Info.Maker.Company, true));
                flow.Add(_ => SetSelectButton(btnMc, Info.Mc.McStr(" - "), true));
                flow.Add(_ => SetSelectButton(btnShankType, Info.Mc.ShankType, Info.Mc.ShankTypeEditable));
                // Shows ResStr(1) when the torque chart is enabled, otherwise ResStr(2). This
                // button and the process button are enabled only when McId is non-empty, so with
                // McId "" both stay disabled.
                flow.Add(_ => SetSelectButton(btnTorqueChara, Info.Mc.TorqueChara.Enabled ? ResStr(1) : ResStr(2), Info.Mc.McId.Length > 0));
                // The start date appears only when the process is valid; otherwise the caption is
                // an empty string.
                flow.Add(_ => SetSelectButton(btnProcess, Info.Process.Valid ? Info.Process.StartDate.ToYYMMDD_HHMMSS(false) : "", Info.Mc.McId.Length > 0));
                // Each text box is enabled or disabled from its Editable flag just before its
                // value is bound.
                flow.Add(_ => txtMainPrgNo.Enabled = Info.Process.MainPrgNoEditable);
                flow.Add(txtMainPrgNo, x => x.Process.MainPrgNo);
                flow.Add(_ => txtWorkPartsNo.Enabled = Info.Process.WorkPartsNoEditable);
                flow.Add(txtWorkPartsNo, x => x.Process.WorkPartsNo);
                flow.Add(_ => txtWorkPartsName.Enabled = Info.Process.WorkPartsNameEditable);
                flow.Add(txtWorkPartsName, x => x.Process.WorkPartsName);
                flow.Add(_ => txtProcessName.Enabled = Info.Process.ProcessNameEditable);
                flow.Add(txtProcessName, x => x.Process.ProcessName);
                flow.Add(_ => txtMaterial.Enabled = Info.Process.MaterialEditable);
                flow.Add(txtMaterial, x => x.Process.Material);
                // Colours each row's panel from its matching Valid flag, always passing false as
                // the second argument.
                flow.Add(() =>
                {
                    SetColor(pnlToolMaker, false, Info.Maker.ValidLoginId);
                    SetColor(pnlMc, false, Info.Mc.ValidMcId);
                    SetColor(pnlShankType, false, Info.Mc.ValidShankType);
                    SetColor(pnlProcess, false, Info.Process.ValidStartDate);
                    SetColor(pnlMainPrgNo, false, Info.Process.ValidMainPrgNo);
                    SetColor(pnlWorkPartsNo, false, Info.Process.ValidWorkPartsNo);
                    SetColor(pnlWorkPartsName, false, Info.Process.ValidWorkPartsName);
                    SetColor(pnlProcessName, false, Info.Process.ValidProcessName);
                    SetColor(pnlMaterial, false, Info.Process.ValidMaterial);
                });

                return flow;
            }
        }

        /// <summary>
        /// Each click handler follows the same pattern: open the Seq selection with this page, then
        /// call OnCtlChange(false).
        /// </summary>
        private void btnToolMaker_Click(object sender, EventArgs e)
        {
            Seq.SelectMaker(this);
            OnCtlChange(false);
        }

        private void btnMc_Click(object sender, EventArgs e)
        {
            Seq.SelectMc(this);
            OnCtlChange(false);
        }

        private void btnShankType_Click(object sender, EventArgs e)
        {
            Seq.SelectShankType(this);
            OnCtlChange(false);
        }

        private void btnTorqueChara_Click(object sender, EventArgs e)
        {
            Seq.EditTorque(this);
            OnCtlChange(false);
        }

        private void btnProcess_Click(object sender, EventArgs e)
        {
            Seq.SelectProcess(this);
            OnCtlChange(false);
        }

        /// <summary>
        /// Looks strings up under the key "McProcessPage". The constructor uses numbers 3 to 13,
        /// and Flow uses 1 and 2.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("McProcessPage", no);

        protected override void Dispose(bool disposing)
        {
            // Disposes the designer container only on explicit disposal and only when it was
            // created.
            if (disposing && (components != null)) components.Dispose();
            base.Dispose(disposing);
        }

        #region Windows Form デザイナーで生成されたコード

        private IContainer components = null;

        /// <summary>
        /// Rows are docked Top and added to panel1 in reverse order, so the last added (panel5,
        /// then label2, then pnlToolMaker) appear at the top. The designer Locations show this
        /// order: y 0, 20, 80 and so on, in 40-pixel steps.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McProcessPage));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlMaterial = new Ralvero.Common.UI.LinerPanel();
            this.txtMaterial = new System.Windows.Forms.TextBox();
            this.pnlProcessName = new Ralvero.Common.UI.LinerPanel();
            this.txtProcessName = new System.Windows.Forms.TextBox();
            this.pnlWorkPartsName = new Ralvero.Common.UI.LinerPanel();
            this.txtWorkPartsName = new System.Windows.Forms.TextBox();
            this.pnlWorkPartsNo = new Ralvero.Common.UI.LinerPanel();
            this.txtWorkPartsNo = new System.Windows.Forms.TextBox();
            this.pnlMainPrgNo = new Ralvero.Common.UI.LinerPanel();
            this.txtMainPrgNo = new System.Windows.Forms.TextBox();
            this.pnlProcess = new Ralvero.Common.UI.LinerPanel();
            this.btnProcess = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnTorqueChara = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlShankType = new Ralvero.Common.UI.LinerPanel();
            this.btnShankType = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlMc = new Ralvero.Common.UI.LinerPanel();
            this.btnMc = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlToolMaker = new Ralvero.Common.UI.LinerPanel();
            this.btnToolMaker = new EvlaTix.KMLib.Controls.KmButton();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlMaterial.SuspendLayout();
            this.pnlProcessName.SuspendLayout();
            this.pnlWorkPartsName.SuspendLayout();
            this.pnlWorkPartsNo.SuspendLayout();
            this.pnlMainPrgNo.SuspendLayout();
            this.pnlProcess.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.pnlShankType.SuspendLayout();
            this.pnlMc.SuspendLayout();
            this.pnlToolMaker.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel1);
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
            this.linerPanel1.Size = new System.Drawing.Size(1100, 1000);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.pnlMaterial);
            this.panel1.Controls.Add(this.pnlProcessName);
            this.panel1.Controls.Add(this.pnlWorkPartsName);
            this.panel1.Controls.Add(this.pnlWorkPartsNo);
            this.panel1.Controls.Add(this.pnlMainPrgNo);
            this.panel1.Controls.Add(this.pnlProcess);
            this.panel1.Controls.Add(this.linerPanel5);
            this.panel1.Controls.Add(this.pnlShankType);
            this.panel1.Controls.Add(this.pnlMc);
            this.panel1.Controls.Add(this.pnlToolMaker);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(200, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(700, 1000);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // pnlMaterial
            // 
            this.pnlMaterial.Controls.Add(this.txtMaterial);
            this.pnlMaterial.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMaterial.Header.FontSize = 10F;
            this.pnlMaterial.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMaterial.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMaterial.Header.Text = "||ワーク材質||";
            this.pnlMaterial.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMaterial.Header.Visible = true;
            this.pnlMaterial.Header.Width = 150;
            this.pnlMaterial.Location = new System.Drawing.Point(0, 440);
            this.pnlMaterial.Name = "pnlMaterial";
            this.pnlMaterial.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlMaterial.Size = new System.Drawing.Size(700, 40);
            this.pnlMaterial.TabIndex = 16;
            this.pnlMaterial.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMaterial.UnderlineVisible = false;
            // 
            // txtMaterial
            // 
            this.pnlMaterial.SetHorizontalDock(this.txtMaterial, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.txtMaterial.Location = new System.Drawing.Point(150, 8);
            this.txtMaterial.Name = "txtMaterial";
            this.txtMaterial.Size = new System.Drawing.Size(550, 23);
            this.txtMaterial.TabIndex = 7;
            this.pnlMaterial.SetVerticalDock(this.txtMaterial, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.txtMaterial.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlProcessName
            // 
            this.pnlProcessName.Controls.Add(this.txtProcessName);
            this.pnlProcessName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessName.Header.FontSize = 10F;
            this.pnlProcessName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlProcessName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlProcessName.Header.Text = "||工程名||";
            this.pnlProcessName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlProcessName.Header.Visible = true;
            this.pnlProcessName.Header.Width = 150;
            this.pnlProcessName.Location = new System.Drawing.Point(0, 400);
            this.pnlProcessName.Name = "pnlProcessName";
            this.pnlProcessName.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlProcessName.Size = new System.Drawing.Size(700, 40);
            this.pnlProcessName.TabIndex = 15;
            this.pnlProcessName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlProcessName.UnderlineVisible = false;
            // 
            // txtProcessName
            // 
            this.pnlProcessName.SetHorizontalDock(this.txtProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.txtProcessName.Location = new System.Drawing.Point(150, 8);
            this.txtProcessName.Name = "txtProcessName";
            this.txtProcessName.Size = new System.Drawing.Size(550, 23);
            this.txtProcessName.TabIndex = 7;
            this.pnlProcessName.SetVerticalDock(this.txtProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.txtProcessName.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlWorkPartsName
            // 
            this.pnlWorkPartsName.Controls.Add(this.txtWorkPartsName);
            this.pnlWorkPartsName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkPartsName.Header.FontSize = 10F;
            this.pnlWorkPartsName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWorkPartsName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWorkPartsName.Header.Text = "||品名||";
            this.pnlWorkPartsName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkPartsName.Header.Visible = true;
            this.pnlWorkPartsName.Header.Width = 150;
            this.pnlWorkPartsName.Location = new System.Drawing.Point(0, 360);
            this.pnlWorkPartsName.Name = "pnlWorkPartsName";
            this.pnlWorkPartsName.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlWorkPartsName.Size = new System.Drawing.Size(700, 40);
            this.pnlWorkPartsName.TabIndex = 14;
            this.pnlWorkPartsName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWorkPartsName.UnderlineVisible = false;
            // 
            // txtWorkPartsName
            // 
            this.pnlWorkPartsName.SetHorizontalDock(this.txtWorkPartsName, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.txtWorkPartsName.Location = new System.Drawing.Point(150, 8);
            this.txtWorkPartsName.Name = "txtWorkPartsName";
            this.txtWorkPartsName.Size = new System.Drawing.Size(550, 23);
            this.txtWorkPartsName.TabIndex = 7;
            this.pnlWorkPartsName.SetVerticalDock(this.txtWorkPartsName, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.txtWorkPartsName.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlWorkPartsNo
            // 
            this.pnlWorkPartsNo.Controls.Add(this.txtWorkPartsNo);
            this.pnlWorkPartsNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkPartsNo.Header.FontSize = 10F;
            this.pnlWorkPartsNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWorkPartsNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWorkPartsNo.Header.Text = "||品番||";
            this.pnlWorkPartsNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkPartsNo.Header.Visible = true;
            this.pnlWorkPartsNo.Header.Width = 150;
            this.pnlWorkPartsNo.Location = new System.Drawing.Point(0, 320);
            this.pnlWorkPartsNo.Name = "pnlWorkPartsNo";
            this.pnlWorkPartsNo.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlWorkPartsNo.Size = new System.Drawing.Size(700, 40);
            this.pnlWorkPartsNo.TabIndex = 13;
            this.pnlWorkPartsNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWorkPartsNo.UnderlineVisible = false;
            // 
            // txtWorkPartsNo
            // 
            this.pnlWorkPartsNo.SetHorizontalDock(this.txtWorkPartsNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.txtWorkPartsNo.Location = new System.Drawing.Point(150, 8);
            this.txtWorkPartsNo.Name = "txtWorkPartsNo";
            this.txtWorkPartsNo.Size = new System.Drawing.Size(550, 23);
            this.txtWorkPartsNo.TabIndex = 7;
            this.pnlWorkPartsNo.SetVerticalDock(this.txtWorkPartsNo, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.txtWorkPartsNo.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlMainPrgNo
            // 
            this.pnlMainPrgNo.Controls.Add(this.txtMainPrgNo);
            this.pnlMainPrgNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMainPrgNo.Header.FontSize = 10F;
            this.pnlMainPrgNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMainPrgNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMainPrgNo.Header.Text = "||メインプログラム名||";
            this.pnlMainPrgNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMainPrgNo.Header.Visible = true;
            this.pnlMainPrgNo.Header.Width = 150;
            this.pnlMainPrgNo.Location = new System.Drawing.Point(0, 280);
            this.pnlMainPrgNo.Name = "pnlMainPrgNo";
            this.pnlMainPrgNo.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlMainPrgNo.Size = new System.Drawing.Size(700, 40);
            this.pnlMainPrgNo.TabIndex = 12;
            this.pnlMainPrgNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMainPrgNo.UnderlineVisible = false;
            // 
            // txtMainPrgNo
            // 
            this.pnlMainPrgNo.SetHorizontalDock(this.txtMainPrgNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.txtMainPrgNo.Location = new System.Drawing.Point(150, 8);
            this.txtMainPrgNo.Name = "txtMainPrgNo";
            this.txtMainPrgNo.Size = new System.Drawing.Size(550, 23);
            this.txtMainPrgNo.TabIndex = 7;
            this.pnlMainPrgNo.SetVerticalDock(this.txtMainPrgNo, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.txtMainPrgNo.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlProcess
            // 
            this.pnlProcess.Controls.Add(this.btnProcess);
            this.pnlProcess.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcess.Header.FontSize = 10F;
            this.pnlProcess.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlProcess.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlProcess.Header.Text = "||対象工程||";
            this.pnlProcess.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlProcess.Header.Visible = true;
            this.pnlProcess.Header.Width = 150;
            this.pnlProcess.Location = new System.Drawing.Point(0, 240);
            this.pnlProcess.Name = "pnlProcess";
            this.pnlProcess.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlProcess.Size = new System.Drawing.Size(700, 40);
            this.pnlProcess.TabIndex = 11;
            this.pnlProcess.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlProcess.UnderlineVisible = false;
            // 
            // btnProcess
            // 
            this.btnProcess.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProcess.BackgroundImage")));
            this.btnProcess.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProcess.BackgroundSize = 0;
            this.btnProcess.DisabledImage = null;
            this.btnProcess.EnabledImage = null;
            this.btnProcess.FillColor = System.Drawing.Color.Transparent;
            this.btnProcess.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlProcess.SetHorizontalDock(this.btnProcess, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnProcess.Location = new System.Drawing.Point(150, 1);
            this.btnProcess.Name = "btnProcess";
            this.btnProcess.Size = new System.Drawing.Size(550, 36);
            this.btnProcess.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnProcess.TabIndex = 5;
            this.btnProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnProcess.UseVisualStyleBackColor = true;
            this.pnlProcess.SetVerticalDock(this.btnProcess, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnProcess.Click += new System.EventHandler(this.btnProcess_Click);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnTorqueChara);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 10F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "||トルク線図||";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = true;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 200);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel5.Size = new System.Drawing.Size(700, 40);
            this.linerPanel5.TabIndex = 10;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnTorqueChara
            // 
            this.btnTorqueChara.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnTorqueChara.BackgroundImage")));
            this.btnTorqueChara.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnTorqueChara.BackgroundSize = 0;
            this.btnTorqueChara.DisabledImage = null;
            this.btnTorqueChara.EnabledImage = null;
            this.btnTorqueChara.FillColor = System.Drawing.Color.Transparent;
            this.btnTorqueChara.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel5.SetHorizontalDock(this.btnTorqueChara, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnTorqueChara.Location = new System.Drawing.Point(150, 1);
            this.btnTorqueChara.Name = "btnTorqueChara";
            this.btnTorqueChara.Size = new System.Drawing.Size(550, 36);
            this.btnTorqueChara.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnTorqueChara.TabIndex = 5;
            this.btnTorqueChara.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnTorqueChara.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.btnTorqueChara, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnTorqueChara.Click += new System.EventHandler(this.btnTorqueChara_Click);
            // 
            // pnlShankType
            // 
            this.pnlShankType.Controls.Add(this.btnShankType);
            this.pnlShankType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlShankType.Header.FontSize = 10F;
            this.pnlShankType.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlShankType.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlShankType.Header.Text = "||シャンク||";
            this.pnlShankType.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlShankType.Header.Visible = true;
            this.pnlShankType.Header.Width = 150;
            this.pnlShankType.Location = new System.Drawing.Point(0, 160);
            this.pnlShankType.Name = "pnlShankType";
            this.pnlShankType.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlShankType.Size = new System.Drawing.Size(700, 40);
            this.pnlShankType.TabIndex = 9;
            this.pnlShankType.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlShankType.UnderlineVisible = false;
            // 
            // btnShankType
            // 
            this.btnShankType.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnShankType.BackgroundImage")));
            this.btnShankType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnShankType.BackgroundSize = 0;
            this.btnShankType.DisabledImage = null;
            this.btnShankType.EnabledImage = null;
            this.btnShankType.FillColor = System.Drawing.Color.Transparent;
            this.btnShankType.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlShankType.SetHorizontalDock(this.btnShankType, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnShankType.Location = new System.Drawing.Point(150, 1);
            this.btnShankType.Name = "btnShankType";
            this.btnShankType.Size = new System.Drawing.Size(550, 36);
            this.btnShankType.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnShankType.TabIndex = 5;
            this.btnShankType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnShankType.UseVisualStyleBackColor = true;
            this.pnlShankType.SetVerticalDock(this.btnShankType, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnShankType.Click += new System.EventHandler(this.btnShankType_Click);
            // 
            // pnlMc
            // 
            this.pnlMc.Controls.Add(this.btnMc);
            this.pnlMc.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMc.Header.FontSize = 10F;
            this.pnlMc.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMc.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMc.Header.Text = "||対象設備||";
            this.pnlMc.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMc.Header.Visible = true;
            this.pnlMc.Header.Width = 150;
            this.pnlMc.Location = new System.Drawing.Point(0, 120);
            this.pnlMc.Name = "pnlMc";
            this.pnlMc.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlMc.Size = new System.Drawing.Size(700, 40);
            this.pnlMc.TabIndex = 8;
            this.pnlMc.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMc.UnderlineVisible = false;
            // 
            // btnMc
            // 
            this.btnMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMc.BackgroundImage")));
            this.btnMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMc.BackgroundSize = 0;
            this.btnMc.DisabledImage = null;
            this.btnMc.EnabledImage = null;
            this.btnMc.FillColor = System.Drawing.Color.Transparent;
            this.btnMc.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlMc.SetHorizontalDock(this.btnMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnMc.Location = new System.Drawing.Point(150, 1);
            this.btnMc.Name = "btnMc";
            this.btnMc.Size = new System.Drawing.Size(550, 36);
            this.btnMc.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMc.TabIndex = 1;
            this.btnMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnMc.UseVisualStyleBackColor = true;
            this.pnlMc.SetVerticalDock(this.btnMc, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnMc.Click += new System.EventHandler(this.btnMc_Click);
            // 
            // pnlToolMaker
            // 
            this.pnlToolMaker.Controls.Add(this.btnToolMaker);
            this.pnlToolMaker.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlToolMaker.Header.FontSize = 10F;
            this.pnlToolMaker.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlToolMaker.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlToolMaker.Header.Text = "||依頼先||";
            this.pnlToolMaker.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolMaker.Header.Visible = true;
            this.pnlToolMaker.Header.Width = 150;
            this.pnlToolMaker.Location = new System.Drawing.Point(0, 80);
            this.pnlToolMaker.Name = "pnlToolMaker";
            this.pnlToolMaker.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlToolMaker.Size = new System.Drawing.Size(700, 40);
            this.pnlToolMaker.TabIndex = 7;
            this.pnlToolMaker.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlToolMaker.UnderlineVisible = false;
            // 
            // btnToolMaker
            // 
            this.btnToolMaker.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToolMaker.BackgroundImage")));
            this.btnToolMaker.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnToolMaker.BackgroundSize = 0;
            this.btnToolMaker.DisabledImage = null;
            this.btnToolMaker.EnabledImage = null;
            this.btnToolMaker.FillColor = System.Drawing.Color.Transparent;
            this.btnToolMaker.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlToolMaker.SetHorizontalDock(this.btnToolMaker, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnToolMaker.Location = new System.Drawing.Point(150, 1);
            this.btnToolMaker.Name = "btnToolMaker";
            this.btnToolMaker.Size = new System.Drawing.Size(550, 36);
            this.btnToolMaker.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnToolMaker.TabIndex = 1;
            this.btnToolMaker.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnToolMaker.UseVisualStyleBackColor = true;
            this.pnlToolMaker.SetVerticalDock(this.btnToolMaker, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnToolMaker.Click += new System.EventHandler(this.btnToolMaker_Click);
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(700, 60);
            this.label2.TabIndex = 6;
            this.label2.Text = "||コンサルを依頼する工程の情報を入力ください。\r\n全て必須項目です。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(700, 20);
            this.panel5.TabIndex = 5;
            // 
            // McProcessPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "McProcessPage";
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.pnlMaterial.ResumeLayout(false);
            this.pnlMaterial.PerformLayout();
            this.pnlProcessName.ResumeLayout(false);
            this.pnlProcessName.PerformLayout();
            this.pnlWorkPartsName.ResumeLayout(false);
            this.pnlWorkPartsName.PerformLayout();
            this.pnlWorkPartsNo.ResumeLayout(false);
            this.pnlWorkPartsNo.PerformLayout();
            this.pnlMainPrgNo.ResumeLayout(false);
            this.pnlMainPrgNo.PerformLayout();
            this.pnlProcess.ResumeLayout(false);
            this.pnlProcess.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.pnlShankType.ResumeLayout(false);
            this.pnlShankType.PerformLayout();
            this.pnlMc.ResumeLayout(false);
            this.pnlMc.PerformLayout();
            this.pnlToolMaker.ResumeLayout(false);
            this.pnlToolMaker.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        /// <summary>
        /// Each row pairs a LinerPanel whose header carries the label with a single button or text
        /// box docked to its right.
        /// </summary>
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel pnlMaterial;
        private System.Windows.Forms.TextBox txtMaterial;
        private Ralvero.Common.UI.LinerPanel pnlProcessName;
        private System.Windows.Forms.TextBox txtProcessName;
        private Ralvero.Common.UI.LinerPanel pnlWorkPartsName;
        private System.Windows.Forms.TextBox txtWorkPartsName;
        private Ralvero.Common.UI.LinerPanel pnlWorkPartsNo;
        private System.Windows.Forms.TextBox txtWorkPartsNo;
        private Ralvero.Common.UI.LinerPanel pnlMainPrgNo;
        private System.Windows.Forms.TextBox txtMainPrgNo;
        private Ralvero.Common.UI.LinerPanel pnlProcess;
        private KMLib.Controls.KmButton btnProcess;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private KMLib.Controls.KmButton btnTorqueChara;
        private Ralvero.Common.UI.LinerPanel pnlShankType;
        private KMLib.Controls.KmButton btnShankType;
        private Ralvero.Common.UI.LinerPanel pnlMc;
        private KMLib.Controls.KmButton btnMc;
        private Ralvero.Common.UI.LinerPanel pnlToolMaker;
        private KMLib.Controls.KmButton btnToolMaker;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel5;
    }
}
