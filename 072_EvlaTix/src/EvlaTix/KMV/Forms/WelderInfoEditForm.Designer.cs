using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Properties;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    partial class WelderInfoEditForm
    {
        private System.ComponentModel.IContainer components;
        private KmButton btnOk;
        private KmButton btnCancel;
        private Editor editor;
        private DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
        private DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
        private LinerPanel lpTorchName;
        private TextBox txtTorchName;
        private Label lblTorchNameMargin;
        private Label lblTorchName;
        private LinerPanel lpProtrudingLength;
        private ComboBox cboProtrudingLength;
        private Label lblProtrudingLengthMargin;
        private Label lblProtrudingLength;
        private LinerPanel lpGas;
        private ComboBox cboGas;
        private Label lblGas;
        private Label lblGasMargin;
        private LinerPanel lpWireType;
        private ComboBox cboWireType;
        private Label label16;
        private Label label20;
        private LinerPanel lpWireDiameter;
        private ComboBox cboWireDiameter;
        private Label lblWireDiameterMargin;
        private Label lblWireDiameter;
        private LinerPanel lpWireName;
        private TextBox txtWireName;
        private Label lblWireNameMargin;
        private Label lblWireName;
        private LinerPanel lpWeldingPowerSupply;
        private TextBox txtWeldingPowerSupply;
        private Label lblWeldingPowerSupplyMargin;
        private Label lblWeldingPowerSupply;
        private LinerPanel linerPanel1;
        private TextBox txtSerialNo;
        private Label label1;
        private Label label2;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(WelderInfoEditForm));
            var cellStyle = new DataGridViewCellStyle();
            btnOk = new KmButton();
            btnCancel = new KmButton();
            editor = new Editor(components);
            dataGridViewTextBoxColumn1 = new DataGridViewTextBoxColumn();
            dataGridViewTextBoxColumn2 = new DataGridViewTextBoxColumn();
            lpTorchName = new LinerPanel();
            txtTorchName = new TextBox();
            lblTorchNameMargin = new Label();
            lblTorchName = new Label();
            lpProtrudingLength = new LinerPanel();
            cboProtrudingLength = new ComboBox();
            lblProtrudingLengthMargin = new Label();
            lblProtrudingLength = new Label();
            lpGas = new LinerPanel();
            cboGas = new ComboBox();
            lblGas = new Label();
            lblGasMargin = new Label();
            lpWireType = new LinerPanel();
            cboWireType = new ComboBox();
            label16 = new Label();
            label20 = new Label();
            lpWireDiameter = new LinerPanel();
            cboWireDiameter = new ComboBox();
            lblWireDiameterMargin = new Label();
            lblWireDiameter = new Label();
            lpWireName = new LinerPanel();
            txtWireName = new TextBox();
            lblWireNameMargin = new Label();
            lblWireName = new Label();
            lpWeldingPowerSupply = new LinerPanel();
            txtWeldingPowerSupply = new TextBox();
            lblWeldingPowerSupplyMargin = new Label();
            lblWeldingPowerSupply = new Label();
            linerPanel1 = new LinerPanel();
            txtSerialNo = new TextBox();
            label1 = new Label();
            label2 = new Label();
            pnlMenu.SuspendLayout();
            pnlMain.SuspendLayout();
            lpTorchName.SuspendLayout();
            lpProtrudingLength.SuspendLayout();
            lpGas.SuspendLayout();
            lpWireType.SuspendLayout();
            lpWireDiameter.SuspendLayout();
            lpWireName.SuspendLayout();
            lpWeldingPowerSupply.SuspendLayout();
            linerPanel1.SuspendLayout();
            SuspendLayout();
            // 
            // pnlMenu
            // 
            pnlMenu.Controls.Add(btnOk);
            pnlMenu.Controls.Add(btnCancel);
            pnlMenu.Location = new Point(0, 370);
            pnlMenu.Size = new Size(474, 40);
            // 
            // pnlMain
            // 
            pnlMain.AutoScroll = true;
            pnlMain.AutoSize = true;
            pnlMain.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            pnlMain.Controls.Add(linerPanel1);
            pnlMain.Controls.Add(lpTorchName);
            pnlMain.Controls.Add(lpProtrudingLength);
            pnlMain.Controls.Add(lpGas);
            pnlMain.Controls.Add(lpWireType);
            pnlMain.Controls.Add(lpWireDiameter);
            pnlMain.Controls.Add(lpWireName);
            pnlMain.Controls.Add(lpWeldingPowerSupply);
            pnlMain.Dock = DockStyle.Top;
            pnlMain.Padding = new Padding(6);
            pnlMain.Size = new Size(474, 332);
            // 
            // btnOk
            // 
            btnOk.BackgroundImage = (Image)resources.GetObject("btnOk.BackgroundImage");
            btnOk.BackgroundImageLayout = ImageLayout.Stretch;
            btnOk.BackgroundSize = 0;
            btnOk.DisabledImage = null;
            btnOk.Dock = DockStyle.Right;
            btnOk.EnabledImage = null;
            btnOk.FillColor = Color.Transparent;
            btnOk.FillColor2 = Color.Transparent;
            btnOk.Image = Properties.Resources.Ok15;
            btnOk.ImageAlign = ContentAlignment.MiddleRight;
            btnOk.Location = new Point(192, 2);
            btnOk.Name = "btnOk";
            btnOk.Size = new Size(140, 36);
            btnOk.Style = ButtonStyle.Default;
            btnOk.TabIndex = 1;
            btnOk.Text = "OK";
            btnOk.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnOk.UseVisualStyleBackColor = true;
            btnOk.Click += new System.EventHandler(btnOk_Click);
            // 
            // btnCancel
            // 
            btnCancel.BackgroundImage = (Image)resources.GetObject("btnCancel.BackgroundImage");
            btnCancel.BackgroundImageLayout = ImageLayout.Stretch;
            btnCancel.BackgroundSize = 0;
            btnCancel.DisabledImage = null;
            btnCancel.Dock = DockStyle.Right;
            btnCancel.EnabledImage = null;
            btnCancel.FillColor = Color.Transparent;
            btnCancel.FillColor2 = Color.Transparent;
            btnCancel.Image = Properties.Resources.Cancel15;
            btnCancel.ImageAlign = ContentAlignment.MiddleRight;
            btnCancel.Location = new Point(332, 2);
            btnCancel.Name = "btnCancel";
            btnCancel.Size = new Size(140, 36);
            btnCancel.Style = ButtonStyle.Default;
            btnCancel.TabIndex = 0;
            btnCancel.Text = "||キャンセル||";
            btnCancel.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnCancel.UseVisualStyleBackColor = true;
            btnCancel.Click += new System.EventHandler(btnCancel_Click);
            // 
            // editor
            // 
            editor.ConfigToCtl += new System.EventHandler(editor_ConfigToCtl);
            editor.CtlToConfig += new System.EventHandler(editor_CtlToConfig);
            editor.Validate += new System.EventHandler(editor_Validate);
            // 
            // dataGridViewTextBoxColumn1
            // 
            cellStyle.BackColor = SystemColors.Control;
            cellStyle.ForeColor = Color.Black;
            cellStyle.SelectionBackColor = SystemColors.Control;
            cellStyle.SelectionForeColor = Color.Black;
            dataGridViewTextBoxColumn1.DefaultCellStyle = cellStyle;
            dataGridViewTextBoxColumn1.HeaderText = "||項目||";
            dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1";
            dataGridViewTextBoxColumn1.ReadOnly = true;
            dataGridViewTextBoxColumn1.Resizable = DataGridViewTriState.False;
            dataGridViewTextBoxColumn1.SortMode = DataGridViewColumnSortMode.NotSortable;
            dataGridViewTextBoxColumn1.Width = 200;
            // 
            // dataGridViewTextBoxColumn2
            // 
            dataGridViewTextBoxColumn2.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewTextBoxColumn2.HeaderText = "||色||";
            dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2";
            dataGridViewTextBoxColumn2.ReadOnly = true;
            dataGridViewTextBoxColumn2.Resizable = DataGridViewTriState.False;
            dataGridViewTextBoxColumn2.SortMode = DataGridViewColumnSortMode.NotSortable;
            // 
            // lpTorchName
            // 
            lpTorchName.Controls.Add(txtTorchName);
            lpTorchName.Controls.Add(lblTorchNameMargin);
            lpTorchName.Controls.Add(lblTorchName);
            lpTorchName.Dock = DockStyle.Top;
            lpTorchName.Header.ForeColor = SystemColors.ControlText;
            lpTorchName.Header.Padding = new Padding(0, 0, 4, 0);
            lpTorchName.Header.Text = "";
            lpTorchName.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpTorchName.Header.Visible = false;
            lpTorchName.Header.Width = 150;
            lpTorchName.Location = new Point(6, 246);
            lpTorchName.Name = "lpTorchName";
            lpTorchName.Padding = new Padding(1);
            lpTorchName.Size = new Size(462, 40);
            lpTorchName.TabIndex = 137;
            lpTorchName.UnderlineColor = SystemColors.ControlDark;
            lpTorchName.UnderlineVisible = false;
            // 
            // txtTorchName
            // 
            lpTorchName.SetHorizontalDock(txtTorchName, LinerPanelHorizontalDock.Left);
            txtTorchName.Location = new Point(163, 9);
            txtTorchName.Name = "txtTorchName";
            txtTorchName.Size = new Size(250, 23);
            txtTorchName.TabIndex = 40;
            lpTorchName.SetVerticalDock(txtTorchName, LinerPanelVerticalDock.Center);
            txtTorchName.Validated += new System.EventHandler(ctl_Change);
            // 
            // lblTorchNameMargin
            // 
            lpTorchName.SetHorizontalDock(lblTorchNameMargin, LinerPanelHorizontalDock.Left);
            lblTorchNameMargin.Location = new Point(153, 1);
            lblTorchNameMargin.Name = "lblTorchNameMargin";
            lblTorchNameMargin.Size = new Size(10, 38);
            lblTorchNameMargin.TabIndex = 29;
            lblTorchNameMargin.Text = "\u3000";
            lblTorchNameMargin.TextAlign = ContentAlignment.MiddleCenter;
            lpTorchName.SetVerticalDock(lblTorchNameMargin, LinerPanelVerticalDock.Fill);
            // 
            // lblTorchName
            // 
            lpTorchName.SetHorizontalDock(lblTorchName, LinerPanelHorizontalDock.Left);
            lblTorchName.Location = new Point(1, 1);
            lblTorchName.Name = "lblTorchName";
            lblTorchName.Size = new Size(152, 38);
            lblTorchName.TabIndex = 36;
            lblTorchName.Text = "||トーチ名称||";
            lblTorchName.TextAlign = ContentAlignment.MiddleRight;
            lpTorchName.SetVerticalDock(lblTorchName, LinerPanelVerticalDock.Fill);
            // 
            // lpProtrudingLength
            // 
            lpProtrudingLength.Controls.Add(cboProtrudingLength);
            lpProtrudingLength.Controls.Add(lblProtrudingLengthMargin);
            lpProtrudingLength.Controls.Add(lblProtrudingLength);
            lpProtrudingLength.Dock = DockStyle.Top;
            lpProtrudingLength.Header.ForeColor = SystemColors.ControlText;
            lpProtrudingLength.Header.Padding = new Padding(0, 0, 4, 0);
            lpProtrudingLength.Header.Text = "";
            lpProtrudingLength.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpProtrudingLength.Header.Visible = false;
            lpProtrudingLength.Header.Width = 150;
            lpProtrudingLength.Location = new Point(6, 206);
            lpProtrudingLength.Name = "lpProtrudingLength";
            lpProtrudingLength.Padding = new Padding(1);
            lpProtrudingLength.Size = new Size(462, 40);
            lpProtrudingLength.TabIndex = 136;
            lpProtrudingLength.UnderlineColor = SystemColors.ControlDark;
            lpProtrudingLength.UnderlineVisible = false;
            // 
            // cboProtrudingLength
            // 
            cboProtrudingLength.DropDownStyle = ComboBoxStyle.DropDownList;
            cboProtrudingLength.FormattingEnabled = true;
            lpProtrudingLength.SetHorizontalDock(cboProtrudingLength, LinerPanelHorizontalDock.Left);
            cboProtrudingLength.Location = new Point(163, 8);
            cboProtrudingLength.Name = "cboProtrudingLength";
            cboProtrudingLength.Size = new Size(250, 24);
            cboProtrudingLength.TabIndex = 40;
            lpProtrudingLength.SetVerticalDock(cboProtrudingLength, LinerPanelVerticalDock.Center);
            cboProtrudingLength.SelectedIndexChanged += new System.EventHandler(ctl_Change);
            // 
            // lblProtrudingLengthMargin
            // 
            lpProtrudingLength.SetHorizontalDock(lblProtrudingLengthMargin, LinerPanelHorizontalDock.Left);
            lblProtrudingLengthMargin.Location = new Point(153, 1);
            lblProtrudingLengthMargin.Name = "lblProtrudingLengthMargin";
            lblProtrudingLengthMargin.Size = new Size(10, 38);
            lblProtrudingLengthMargin.TabIndex = 29;
            lblProtrudingLengthMargin.Text = "\u3000";
            lblProtrudingLengthMargin.TextAlign = ContentAlignment.MiddleCenter;
            lpProtrudingLength.SetVerticalDock(lblProtrudingLengthMargin, LinerPanelVerticalDock.Fill);
            // 
            // lblProtrudingLength
            // 
            lpProtrudingLength.SetHorizontalDock(lblProtrudingLength, LinerPanelHorizontalDock.Left);
            lblProtrudingLength.Location = new Point(1, 1);
            lblProtrudingLength.Name = "lblProtrudingLength";
            lblProtrudingLength.Size = new Size(152, 38);
            lblProtrudingLength.TabIndex = 36;
            lblProtrudingLength.Text = "||突出長さ||";
            lblProtrudingLength.TextAlign = ContentAlignment.MiddleRight;
            lpProtrudingLength.SetVerticalDock(lblProtrudingLength, LinerPanelVerticalDock.Fill);
            // 
            // lpGas
            // 
            lpGas.Controls.Add(cboGas);
            lpGas.Controls.Add(lblGas);
            lpGas.Controls.Add(lblGasMargin);
            lpGas.Dock = DockStyle.Top;
            lpGas.Header.ForeColor = SystemColors.ControlText;
            lpGas.Header.Padding = new Padding(0, 0, 4, 0);
            lpGas.Header.Text = "";
            lpGas.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpGas.Header.Visible = false;
            lpGas.Header.Width = 150;
            lpGas.Location = new Point(6, 166);
            lpGas.Name = "lpGas";
            lpGas.Padding = new Padding(1);
            lpGas.Size = new Size(462, 40);
            lpGas.TabIndex = 135;
            lpGas.UnderlineColor = SystemColors.ControlDark;
            lpGas.UnderlineVisible = false;
            // 
            // cboGas
            // 
            cboGas.DropDownStyle = ComboBoxStyle.DropDownList;
            cboGas.FormattingEnabled = true;
            lpGas.SetHorizontalDock(cboGas, LinerPanelHorizontalDock.Left);
            cboGas.Location = new Point(163, 8);
            cboGas.Name = "cboGas";
            cboGas.Size = new Size(250, 24);
            cboGas.TabIndex = 40;
            lpGas.SetVerticalDock(cboGas, LinerPanelVerticalDock.Center);
            cboGas.SelectedIndexChanged += new System.EventHandler(ctl_Change);
            // 
            // lblGas
            // 
            lpGas.SetHorizontalDock(lblGas, LinerPanelHorizontalDock.Left);
            lblGas.Location = new Point(153, 1);
            lblGas.Name = "lblGas";
            lblGas.Size = new Size(10, 38);
            lblGas.TabIndex = 29;
            lblGas.Text = "\u3000";
            lblGas.TextAlign = ContentAlignment.MiddleCenter;
            lpGas.SetVerticalDock(lblGas, LinerPanelVerticalDock.Fill);
            // 
            // lblGasMargin
            // 
            lpGas.SetHorizontalDock(lblGasMargin, LinerPanelHorizontalDock.Left);
            lblGasMargin.Location = new Point(1, 1);
            lblGasMargin.Name = "lblGasMargin";
            lblGasMargin.Size = new Size(152, 38);
            lblGasMargin.TabIndex = 36;
            lblGasMargin.Text = "||ガス||";
            lblGasMargin.TextAlign = ContentAlignment.MiddleRight;
            lpGas.SetVerticalDock(lblGasMargin, LinerPanelVerticalDock.Fill);
            // 
            // lpWireType
            // 
            lpWireType.Controls.Add(cboWireType);
            lpWireType.Controls.Add(label16);
            lpWireType.Controls.Add(label20);
            lpWireType.Dock = DockStyle.Top;
            lpWireType.Header.ForeColor = SystemColors.ControlText;
            lpWireType.Header.Padding = new Padding(0, 0, 4, 0);
            lpWireType.Header.Text = "";
            lpWireType.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpWireType.Header.Visible = false;
            lpWireType.Header.Width = 150;
            lpWireType.Location = new Point(6, 126);
            lpWireType.Name = "lpWireType";
            lpWireType.Padding = new Padding(1);
            lpWireType.Size = new Size(462, 40);
            lpWireType.TabIndex = 138;
            lpWireType.UnderlineColor = SystemColors.ControlDark;
            lpWireType.UnderlineVisible = false;
            // 
            // cboWireType
            // 
            cboWireType.DropDownStyle = ComboBoxStyle.DropDownList;
            cboWireType.FormattingEnabled = true;
            lpWireType.SetHorizontalDock(cboWireType, LinerPanelHorizontalDock.Left);
            cboWireType.Location = new Point(163, 8);
            cboWireType.Name = "cboWireType";
            cboWireType.Size = new Size(250, 24);
            cboWireType.TabIndex = 39;
            lpWireType.SetVerticalDock(cboWireType, LinerPanelVerticalDock.Center);
            cboWireType.SelectedIndexChanged += new System.EventHandler(ctl_Change);
            // 
            // label16
            // 
            lpWireType.SetHorizontalDock(label16, LinerPanelHorizontalDock.Left);
            label16.Location = new Point(153, 1);
            label16.Name = "label16";
            label16.Size = new Size(10, 38);
            label16.TabIndex = 29;
            label16.Text = "\u3000";
            label16.TextAlign = ContentAlignment.MiddleCenter;
            lpWireType.SetVerticalDock(label16, LinerPanelVerticalDock.Fill);
            // 
            // label20
            // 
            lpWireType.SetHorizontalDock(label20, LinerPanelHorizontalDock.Left);
            label20.Location = new Point(1, 1);
            label20.Name = "label20";
            label20.Size = new Size(152, 38);
            label20.TabIndex = 36;
            label20.Text = "||ワイヤタイプ||";
            label20.TextAlign = ContentAlignment.MiddleRight;
            lpWireType.SetVerticalDock(label20, LinerPanelVerticalDock.Fill);
            // 
            // lpWireDiameter
            // 
            lpWireDiameter.Controls.Add(cboWireDiameter);
            lpWireDiameter.Controls.Add(lblWireDiameterMargin);
            lpWireDiameter.Controls.Add(lblWireDiameter);
            lpWireDiameter.Dock = DockStyle.Top;
            lpWireDiameter.Header.ForeColor = SystemColors.ControlText;
            lpWireDiameter.Header.Padding = new Padding(0, 0, 4, 0);
            lpWireDiameter.Header.Text = "";
            lpWireDiameter.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpWireDiameter.Header.Visible = false;
            lpWireDiameter.Header.Width = 150;
            lpWireDiameter.Location = new Point(6, 86);
            lpWireDiameter.Name = "lpWireDiameter";
            lpWireDiameter.Padding = new Padding(1);
            lpWireDiameter.Size = new Size(462, 40);
            lpWireDiameter.TabIndex = 134;
            lpWireDiameter.UnderlineColor = SystemColors.ControlDark;
            lpWireDiameter.UnderlineVisible = false;
            // 
            // cboWireDiameter
            // 
            cboWireDiameter.DropDownStyle = ComboBoxStyle.DropDownList;
            cboWireDiameter.FormattingEnabled = true;
            lpWireDiameter.SetHorizontalDock(cboWireDiameter, LinerPanelHorizontalDock.Left);
            cboWireDiameter.Location = new Point(163, 8);
            cboWireDiameter.Name = "cboWireDiameter";
            cboWireDiameter.Size = new Size(250, 24);
            cboWireDiameter.TabIndex = 39;
            lpWireDiameter.SetVerticalDock(cboWireDiameter, LinerPanelVerticalDock.Center);
            cboWireDiameter.SelectedIndexChanged += new System.EventHandler(ctl_Change);
            // 
            // lblWireDiameterMargin
            // 
            lpWireDiameter.SetHorizontalDock(lblWireDiameterMargin, LinerPanelHorizontalDock.Left);
            lblWireDiameterMargin.Location = new Point(153, 1);
            lblWireDiameterMargin.Name = "lblWireDiameterMargin";
            lblWireDiameterMargin.Size = new Size(10, 38);
            lblWireDiameterMargin.TabIndex = 29;
            lblWireDiameterMargin.Text = "\u3000";
            lblWireDiameterMargin.TextAlign = ContentAlignment.MiddleCenter;
            lpWireDiameter.SetVerticalDock(lblWireDiameterMargin, LinerPanelVerticalDock.Fill);
            // 
            // lblWireDiameter
            // 
            lpWireDiameter.SetHorizontalDock(lblWireDiameter, LinerPanelHorizontalDock.Left);
            lblWireDiameter.Location = new Point(1, 1);
            lblWireDiameter.Name = "lblWireDiameter";
            lblWireDiameter.Size = new Size(152, 38);
            lblWireDiameter.TabIndex = 36;
            lblWireDiameter.Text = "||ワイヤ径||";
            lblWireDiameter.TextAlign = ContentAlignment.MiddleRight;
            lpWireDiameter.SetVerticalDock(lblWireDiameter, LinerPanelVerticalDock.Fill);
            // 
            // lpWireName
            // 
            lpWireName.Controls.Add(txtWireName);
            lpWireName.Controls.Add(lblWireNameMargin);
            lpWireName.Controls.Add(lblWireName);
            lpWireName.Dock = DockStyle.Top;
            lpWireName.Header.ForeColor = SystemColors.ControlText;
            lpWireName.Header.Padding = new Padding(0, 0, 4, 0);
            lpWireName.Header.Text = "";
            lpWireName.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpWireName.Header.Visible = false;
            lpWireName.Header.Width = 150;
            lpWireName.Location = new Point(6, 46);
            lpWireName.Name = "lpWireName";
            lpWireName.Padding = new Padding(1);
            lpWireName.Size = new Size(462, 40);
            lpWireName.TabIndex = 133;
            lpWireName.UnderlineColor = SystemColors.ControlDark;
            lpWireName.UnderlineVisible = false;
            // 
            // txtWireName
            // 
            lpWireName.SetHorizontalDock(txtWireName, LinerPanelHorizontalDock.Left);
            txtWireName.Location = new Point(163, 9);
            txtWireName.Name = "txtWireName";
            txtWireName.Size = new Size(250, 23);
            txtWireName.TabIndex = 40;
            lpWireName.SetVerticalDock(txtWireName, LinerPanelVerticalDock.Center);
            txtWireName.Validated += new System.EventHandler(ctl_Change);
            // 
            // lblWireNameMargin
            // 
            lpWireName.SetHorizontalDock(lblWireNameMargin, LinerPanelHorizontalDock.Left);
            lblWireNameMargin.Location = new Point(153, 1);
            lblWireNameMargin.Name = "lblWireNameMargin";
            lblWireNameMargin.Size = new Size(10, 38);
            lblWireNameMargin.TabIndex = 29;
            lblWireNameMargin.Text = "\u3000";
            lblWireNameMargin.TextAlign = ContentAlignment.MiddleCenter;
            lpWireName.SetVerticalDock(lblWireNameMargin, LinerPanelVerticalDock.Fill);
            // 
            // lblWireName
            // 
            lpWireName.SetHorizontalDock(lblWireName, LinerPanelHorizontalDock.Left);
            lblWireName.Location = new Point(1, 1);
            lblWireName.Name = "lblWireName";
            lblWireName.Size = new Size(152, 38);
            lblWireName.TabIndex = 36;
            lblWireName.Text = "||ワイヤ名||";
            lblWireName.TextAlign = ContentAlignment.MiddleRight;
            lpWireName.SetVerticalDock(lblWireName, LinerPanelVerticalDock.Fill);
            // 
            // lpWeldingPowerSupply
            // 
            lpWeldingPowerSupply.Controls.Add(txtWeldingPowerSupply);
            lpWeldingPowerSupply.Controls.Add(lblWeldingPowerSupplyMargin);
            lpWeldingPowerSupply.Controls.Add(lblWeldingPowerSupply);
            lpWeldingPowerSupply.Dock = DockStyle.Top;
            lpWeldingPowerSupply.Header.ForeColor = SystemColors.ControlText;
            lpWeldingPowerSupply.Header.Padding = new Padding(0, 0, 4, 0);
            lpWeldingPowerSupply.Header.Text = "";
            lpWeldingPowerSupply.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpWeldingPowerSupply.Header.Visible = false;
            lpWeldingPowerSupply.Header.Width = 150;
            lpWeldingPowerSupply.Location = new Point(6, 6);
            lpWeldingPowerSupply.Name = "lpWeldingPowerSupply";
            lpWeldingPowerSupply.Padding = new Padding(1);
            lpWeldingPowerSupply.Size = new Size(462, 40);
            lpWeldingPowerSupply.TabIndex = 132;
            lpWeldingPowerSupply.UnderlineColor = SystemColors.ControlDark;
            lpWeldingPowerSupply.UnderlineVisible = false;
            // 
            // txtWeldingPowerSupply
            // 
            lpWeldingPowerSupply.SetHorizontalDock(txtWeldingPowerSupply, LinerPanelHorizontalDock.Left);
            txtWeldingPowerSupply.Location = new Point(163, 9);
            txtWeldingPowerSupply.Name = "txtWeldingPowerSupply";
            txtWeldingPowerSupply.Size = new Size(250, 23);
            txtWeldingPowerSupply.TabIndex = 40;
            lpWeldingPowerSupply.SetVerticalDock(txtWeldingPowerSupply, LinerPanelVerticalDock.Center);
            txtWeldingPowerSupply.Validated += new System.EventHandler(ctl_Change);
            // 
            // lblWeldingPowerSupplyMargin
            // 
            lpWeldingPowerSupply.SetHorizontalDock(lblWeldingPowerSupplyMargin, LinerPanelHorizontalDock.Left);
            lblWeldingPowerSupplyMargin.Location = new Point(153, 1);
            lblWeldingPowerSupplyMargin.Name = "lblWeldingPowerSupplyMargin";
            lblWeldingPowerSupplyMargin.Size = new Size(10, 38);
            lblWeldingPowerSupplyMargin.TabIndex = 29;
            lblWeldingPowerSupplyMargin.Text = "\u3000";
            lblWeldingPowerSupplyMargin.TextAlign = ContentAlignment.MiddleCenter;
            lpWeldingPowerSupply.SetVerticalDock(lblWeldingPowerSupplyMargin, LinerPanelVerticalDock.Fill);
            // 
            // lblWeldingPowerSupply
            // 
            lpWeldingPowerSupply.SetHorizontalDock(lblWeldingPowerSupply, LinerPanelHorizontalDock.Left);
            lblWeldingPowerSupply.Location = new Point(1, 1);
            lblWeldingPowerSupply.Name = "lblWeldingPowerSupply";
            lblWeldingPowerSupply.Size = new Size(152, 38);
            lblWeldingPowerSupply.TabIndex = 36;
            lblWeldingPowerSupply.Text = "||溶接電源||";
            lblWeldingPowerSupply.TextAlign = ContentAlignment.MiddleRight;
            lpWeldingPowerSupply.SetVerticalDock(lblWeldingPowerSupply, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel1
            // 
            linerPanel1.Controls.Add(txtSerialNo);
            linerPanel1.Controls.Add(label1);
            linerPanel1.Controls.Add(label2);
            linerPanel1.Dock = DockStyle.Top;
            linerPanel1.Header.ForeColor = SystemColors.ControlText;
            linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel1.Header.Text = "";
            linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel1.Header.Visible = false;
            linerPanel1.Header.Width = 150;
            linerPanel1.Location = new Point(6, 286);
            linerPanel1.Name = "linerPanel1";
            linerPanel1.Padding = new Padding(1);
            linerPanel1.Size = new Size(462, 40);
            linerPanel1.TabIndex = 139;
            linerPanel1.UnderlineColor = SystemColors.ControlDark;
            linerPanel1.UnderlineVisible = false;
            // 
            // txtSerialNo
            // 
            linerPanel1.SetHorizontalDock(txtSerialNo, LinerPanelHorizontalDock.Left);
            txtSerialNo.Location = new Point(163, 9);
            txtSerialNo.Name = "txtSerialNo";
            txtSerialNo.Size = new Size(250, 23);
            txtSerialNo.TabIndex = 40;
            linerPanel1.SetVerticalDock(txtSerialNo, LinerPanelVerticalDock.Center);
            txtSerialNo.Validated += new System.EventHandler(ctl_Change);
            // 
            // label1
            // 
            linerPanel1.SetHorizontalDock(label1, LinerPanelHorizontalDock.Left);
            label1.Location = new Point(153, 1);
            label1.Name = "label1";
            label1.Size = new Size(10, 38);
            label1.TabIndex = 29;
            label1.Text = "\u3000";
            label1.TextAlign = ContentAlignment.MiddleCenter;
            linerPanel1.SetVerticalDock(label1, LinerPanelVerticalDock.Fill);
            // 
            // label2
            // 
            linerPanel1.SetHorizontalDock(label2, LinerPanelHorizontalDock.Left);
            label2.Location = new Point(1, 1);
            label2.Name = "label2";
            label2.Size = new Size(152, 38);
            label2.TabIndex = 36;
            label2.Text = "||ロボットシリアル番号||";
            label2.TextAlign = ContentAlignment.MiddleRight;
            linerPanel1.SetVerticalDock(label2, LinerPanelVerticalDock.Fill);
            // 
            // WelderInfoEditForm
            // 
            AutoScaleMode = AutoScaleMode.None;
            AutoSize = true;
            AutoSizeMode = AutoSizeMode.GrowAndShrink;
            ClientSize = new Size(474, 410);
            MinimumSize = new Size(450, 0);
            Name = "WelderInfoEditForm";
            Text = "||溶接機情報編集||";
            Load += new System.EventHandler(CutPathGraphConfigForm_Load);
            pnlMenu.ResumeLayout(false);
            pnlMain.ResumeLayout(false);
            lpTorchName.ResumeLayout(false);
            lpTorchName.PerformLayout();
            lpProtrudingLength.ResumeLayout(false);
            lpGas.ResumeLayout(false);
            lpWireType.ResumeLayout(false);
            lpWireDiameter.ResumeLayout(false);
            lpWireName.ResumeLayout(false);
            lpWireName.PerformLayout();
            lpWeldingPowerSupply.ResumeLayout(false);
            lpWeldingPowerSupply.PerformLayout();
            linerPanel1.ResumeLayout(false);
            linerPanel1.PerformLayout();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
