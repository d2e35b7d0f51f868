/*
 * Provides a Windows Forms control for editing a ValueFilterConfig: an on/off switch plus an
 * expression of two items joined by a logical operator, where each item has a value, a comparison
 * operator, a trend type, a second operator and a second value. GetFlow pairs each control with a
 * config member, and the editor component's ConfigToCtl, CtlToConfig and Validate events run that
 * flow in one direction or validate the config. Every input control's change event calls
 * editor.Update(), and writing back to the config raises ConfigChanged for the owner.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Enums;
using GalleVio.Ai;
using GalleVio.Enums;
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    class ValueFilterEditer : UserControl
    {
        public ValueFilterConfig Config { get; set; } =new ValueFilterConfig();
        /// <summary>
        /// Starting with an empty handler lets Invoke run without a null check even when nobody
        /// subscribes.
        /// </summary>
        public event EventHandler ConfigChanged = (e, i) => { };

        /// <summary>
        /// The resource texts must be set after InitializeComponent, because the controls only
        /// exist from that point and the designer texts would otherwise remain.
        /// </summary>
        public ValueFilterEditer()
        {
            InitializeComponent();
            blnEnabled.FalseText = ResStr(1);
            blnEnabled.TrueText = ResStr(2);
            label4.Text = ResStr(3);
            this.AutoSize = true;
            linerPanel1.BackColor = linerPanel2.BackColor = Gui.VeryLightBackColor;
        }

        /// <summary>
        /// Pass true to copy control values into Config, and false to load the controls from
        /// Config.
        /// </summary>
        public void UpdateCtl(bool doCtlToConfig)
        {
            editor.Update(doCtlToConfig);
        }

        /// <summary>
        /// A new flow is built on each call, so it always binds to the current Config instance,
        /// even after the property has been replaced. Each item-list step comes before the binding
        /// of its combo box, so the combo is filled with the choices the config offers before its
        /// selection is read or written.
        /// </summary>
        EditorFlow<ValueFilterConfig> GetFlow()
        {
            var flow = new EditorFlow<ValueFilterConfig>(Config);
            flow.Add(blnEnabled, x => x.Enabled);
            // The expression rows are shown only while the filter is enabled.
            flow.Add(x => {
                pnlExpression.Visible = x.Enabled;
            });

            // The third selector gives the numeric box the item's ValueRange alongside its value.
            flow.Add(numValue11, x => x.Item1.Value1, x => x.Item1.ValueRange);
            flow.Add(x => {
                cboComparisonOp11.Items.Set(x.Item1.ComparisonOps, op => op.Symbol());
            });
            flow.Add(cboComparisonOp11, x => x.Item1.ComparisonOp1);
            flow.Add(x => {
                cboValue1.Items.Set(x.Item1TrendTypes, type => type.NameWithUnit());
            });
            flow.Add(cboValue1, x => x.Item1.TrendType);
            flow.Add(x => {
                cboComparisonOp12.Items.Set(x.Item1.ComparisonOps, op => op.Symbol());
            });
            flow.Add(cboComparisonOp12, x => x.Item1.ComparisonOp2);
            flow.Add(numValue12, x => x.Item1.Value2, x => x.Item1.ValueRange);

            flow.Add(x => {
                cboLogicalOp.Items.Set(x.LogicalOps, op => op.Name());
            });
            flow.Add(cboLogicalOp, x => x.LogicalOp);

            flow.Add(numValue21, x => x.Item2.Value1, x => x.Item2.ValueRange);
            flow.Add(x => {
                cboComparisonOp21.Items.Set(x.Item2.ComparisonOps, op => op.Symbol());
            });
            flow.Add(cboComparisonOp21, x => x.Item2.ComparisonOp1);
            flow.Add(x => {
                cboValue2.Items.Set(x.Item2TrendTypes, type => type.NameWithUnit());
            });
            flow.Add(cboValue2, x => x.Item2.TrendType);
            flow.Add(x => {
                cboComparisonOp22.Items.Set(x.Item2.ComparisonOps, op => op.Symbol());
            });
            flow.Add(cboComparisonOp22, x => x.Item2.ComparisonOp2);
            flow.Add(numValue22, x => x.Item2.Value2, x => x.Item2.ValueRange);
            return flow;
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            GetFlow().ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            GetFlow().CtlToConfig();
            // Raised only after the flow has written the controls back into Config, so listeners
            // read the new values.
            ConfigChanged.Invoke(this, EventArgs.Empty);
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Config.Validate();
        }

        /// <summary>
        /// Numeric boxes reach this on Validated, combo boxes on SelectedIndexChanged, and the
        /// switch on ValueChanged.
        /// </summary>
        private void ctl_CtlChange(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void ValueFilterEditer_Load(object sender, EventArgs e)
        {
            // On first display, the controls are filled from Config instead of overwriting it.
            editor.Update(false);
        }

        static string ResStr(int no)
        {
            // Strings are looked up by this class's name and a per-control number.
            return ViewerPlugin.ResStr.Get(nameof(ValueFilterEditer), no);
        }

        private IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.blnEnabled = new Ralvero.Common.UI.BoolBox();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.numValue12 = new Ralvero.Common.UI.NumericBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.cboComparisonOp12 = new System.Windows.Forms.ComboBox();
            this.panel5 = new System.Windows.Forms.Panel();
            this.cboValue1 = new System.Windows.Forms.ComboBox();
            this.panel8 = new System.Windows.Forms.Panel();
            this.cboComparisonOp11 = new System.Windows.Forms.ComboBox();
            this.panel7 = new System.Windows.Forms.Panel();
            this.numValue11 = new Ralvero.Common.UI.NumericBox();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.numValue22 = new Ralvero.Common.UI.NumericBox();
            this.panel4 = new System.Windows.Forms.Panel();
            this.cboComparisonOp22 = new System.Windows.Forms.ComboBox();
            this.panel6 = new System.Windows.Forms.Panel();
            this.cboValue2 = new System.Windows.Forms.ComboBox();
            this.panel10 = new System.Windows.Forms.Panel();
            this.cboComparisonOp21 = new System.Windows.Forms.ComboBox();
            this.panel9 = new System.Windows.Forms.Panel();
            this.numValue21 = new Ralvero.Common.UI.NumericBox();
            this.cboLogicalOp = new System.Windows.Forms.ComboBox();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.pnlExpression = new System.Windows.Forms.Panel();
            this.linerPanel5.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.pnlExpression.SuspendLayout();
            this.SuspendLayout();
            // 
            // blnEnabled
            // 
            this.blnEnabled.Dock = System.Windows.Forms.DockStyle.Top;
            this.blnEnabled.FalseText = "||無効||";
            this.blnEnabled.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.blnEnabled.IsVertical = false;
            this.blnEnabled.Location = new System.Drawing.Point(0, 16);
            this.blnEnabled.Name = "blnEnabled";
            this.blnEnabled.ReversArrange = false;
            this.blnEnabled.Size = new System.Drawing.Size(990, 40);
            this.blnEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.Button;
            this.blnEnabled.TabIndex = 20;
            this.blnEnabled.TrueText = "||有効||";
            this.blnEnabled.Value = true;
            this.blnEnabled.ValueChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(132, 16);
            this.label4.TabIndex = 19;
            this.label4.Text = "||値による絞り込み||";
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.linerPanel1);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 0);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(990, 40);
            this.linerPanel5.TabIndex = 21;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // linerPanel1
            // 
            this.linerPanel1.BackColor = System.Drawing.Color.White;
            this.linerPanel1.Controls.Add(this.numValue12);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Controls.Add(this.cboComparisonOp12);
            this.linerPanel1.Controls.Add(this.panel5);
            this.linerPanel1.Controls.Add(this.cboValue1);
            this.linerPanel1.Controls.Add(this.panel8);
            this.linerPanel1.Controls.Add(this.cboComparisonOp11);
            this.linerPanel1.Controls.Add(this.panel7);
            this.linerPanel1.Controls.Add(this.numValue11);
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel5.SetHorizontalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.linerPanel1.Size = new System.Drawing.Size(990, 40);
            this.linerPanel1.TabIndex = 22;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            this.linerPanel5.SetVerticalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numValue12
            // 
            this.linerPanel1.SetHorizontalDock(this.numValue12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numValue12.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numValue12.Location = new System.Drawing.Point(880, 9);
            this.numValue12.Name = "numValue12";
            this.numValue12.Size = new System.Drawing.Size(100, 23);
            this.numValue12.TabIndex = 4;
            this.numValue12.Text = "0";
            this.numValue12.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel1.SetVerticalDock(this.numValue12, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numValue12.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel1
            // 
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(875, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(5, 40);
            this.panel1.TabIndex = 3;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboComparisonOp12
            // 
            this.cboComparisonOp12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboComparisonOp12.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboComparisonOp12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboComparisonOp12.Location = new System.Drawing.Point(795, 10);
            this.cboComparisonOp12.Name = "cboComparisonOp12";
            this.cboComparisonOp12.Size = new System.Drawing.Size(80, 20);
            this.cboComparisonOp12.TabIndex = 10;
            this.linerPanel1.SetVerticalDock(this.cboComparisonOp12, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboComparisonOp12.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel5
            // 
            this.linerPanel1.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(790, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(5, 40);
            this.panel5.TabIndex = 5;
            this.linerPanel1.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboValue1
            // 
            this.cboValue1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboValue1.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboValue1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.cboValue1.Location = new System.Drawing.Point(200, 10);
            this.cboValue1.Name = "cboValue1";
            this.cboValue1.Size = new System.Drawing.Size(590, 20);
            this.cboValue1.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.cboValue1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboValue1.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel8
            // 
            this.linerPanel1.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(195, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(5, 40);
            this.panel8.TabIndex = 9;
            this.linerPanel1.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboComparisonOp11
            // 
            this.cboComparisonOp11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboComparisonOp11.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboComparisonOp11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboComparisonOp11.Location = new System.Drawing.Point(115, 10);
            this.cboComparisonOp11.Name = "cboComparisonOp11";
            this.cboComparisonOp11.Size = new System.Drawing.Size(80, 20);
            this.cboComparisonOp11.TabIndex = 8;
            this.linerPanel1.SetVerticalDock(this.cboComparisonOp11, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboComparisonOp11.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel7
            // 
            this.linerPanel1.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(110, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(5, 40);
            this.panel7.TabIndex = 7;
            this.linerPanel1.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numValue11
            // 
            this.linerPanel1.SetHorizontalDock(this.numValue11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numValue11.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numValue11.Location = new System.Drawing.Point(10, 9);
            this.numValue11.Name = "numValue11";
            this.numValue11.Size = new System.Drawing.Size(100, 23);
            this.numValue11.TabIndex = 6;
            this.numValue11.Text = "0";
            this.numValue11.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel1.SetVerticalDock(this.numValue11, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numValue11.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // linerPanel2
            // 
            this.linerPanel2.BackColor = System.Drawing.Color.White;
            this.linerPanel2.Controls.Add(this.numValue22);
            this.linerPanel2.Controls.Add(this.panel4);
            this.linerPanel2.Controls.Add(this.cboComparisonOp22);
            this.linerPanel2.Controls.Add(this.panel6);
            this.linerPanel2.Controls.Add(this.cboValue2);
            this.linerPanel2.Controls.Add(this.panel10);
            this.linerPanel2.Controls.Add(this.cboComparisonOp21);
            this.linerPanel2.Controls.Add(this.panel9);
            this.linerPanel2.Controls.Add(this.numValue21);
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel4.SetHorizontalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.linerPanel2.Size = new System.Drawing.Size(990, 40);
            this.linerPanel2.TabIndex = 25;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            this.linerPanel4.SetVerticalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numValue22
            // 
            this.linerPanel2.SetHorizontalDock(this.numValue22, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numValue22.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numValue22.Location = new System.Drawing.Point(880, 9);
            this.numValue22.Name = "numValue22";
            this.numValue22.Size = new System.Drawing.Size(100, 23);
            this.numValue22.TabIndex = 5;
            this.numValue22.Text = "0";
            this.numValue22.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel2.SetVerticalDock(this.numValue22, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numValue22.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel4
            // 
            this.linerPanel2.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(875, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(5, 40);
            this.panel4.TabIndex = 3;
            this.linerPanel2.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboComparisonOp22
            // 
            this.cboComparisonOp22.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboComparisonOp22.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboComparisonOp22, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboComparisonOp22.Location = new System.Drawing.Point(795, 8);
            this.cboComparisonOp22.Name = "cboComparisonOp22";
            this.cboComparisonOp22.Size = new System.Drawing.Size(80, 24);
            this.cboComparisonOp22.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.cboComparisonOp22, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboComparisonOp22.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel6
            // 
            this.linerPanel2.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel6.Location = new System.Drawing.Point(790, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(5, 40);
            this.panel6.TabIndex = 6;
            this.linerPanel2.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboValue2
            // 
            this.cboValue2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboValue2.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboValue2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.cboValue2.Location = new System.Drawing.Point(200, 8);
            this.cboValue2.Name = "cboValue2";
            this.cboValue2.Size = new System.Drawing.Size(590, 24);
            this.cboValue2.TabIndex = 11;
            this.linerPanel2.SetVerticalDock(this.cboValue2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboValue2.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel10
            // 
            this.linerPanel2.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(195, 0);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(5, 40);
            this.panel10.TabIndex = 10;
            this.linerPanel2.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboComparisonOp21
            // 
            this.cboComparisonOp21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboComparisonOp21.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboComparisonOp21, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboComparisonOp21.Location = new System.Drawing.Point(115, 8);
            this.cboComparisonOp21.Name = "cboComparisonOp21";
            this.cboComparisonOp21.Size = new System.Drawing.Size(80, 24);
            this.cboComparisonOp21.TabIndex = 9;
            this.linerPanel2.SetVerticalDock(this.cboComparisonOp21, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboComparisonOp21.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel9
            // 
            this.linerPanel2.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(110, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(5, 40);
            this.panel9.TabIndex = 8;
            this.linerPanel2.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numValue21
            // 
            this.linerPanel2.SetHorizontalDock(this.numValue21, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numValue21.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numValue21.Location = new System.Drawing.Point(10, 9);
            this.numValue21.Name = "numValue21";
            this.numValue21.Size = new System.Drawing.Size(100, 23);
            this.numValue21.TabIndex = 7;
            this.numValue21.Text = "0";
            this.numValue21.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel2.SetVerticalDock(this.numValue21, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numValue21.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // cboLogicalOp
            // 
            this.cboLogicalOp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboLogicalOp.FormattingEnabled = true;
            this.linerPanel6.SetHorizontalDock(this.cboLogicalOp, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.cboLogicalOp.Location = new System.Drawing.Point(445, 10);
            this.cboLogicalOp.Name = "cboLogicalOp";
            this.cboLogicalOp.Size = new System.Drawing.Size(100, 20);
            this.cboLogicalOp.TabIndex = 23;
            this.linerPanel6.SetVerticalDock(this.cboLogicalOp, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboLogicalOp.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.linerPanel6);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 40);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(990, 40);
            this.linerPanel3.TabIndex = 22;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.cboLogicalOp);
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel3.SetHorizontalDock(this.linerPanel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel6.Location = new System.Drawing.Point(0, 0);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(990, 40);
            this.linerPanel6.TabIndex = 24;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            this.linerPanel3.SetVerticalDock(this.linerPanel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.linerPanel2);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 80);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(990, 40);
            this.linerPanel4.TabIndex = 23;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // pnlExpression
            // 
            this.pnlExpression.AutoSize = true;
            this.pnlExpression.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlExpression.Controls.Add(this.linerPanel4);
            this.pnlExpression.Controls.Add(this.linerPanel3);
            this.pnlExpression.Controls.Add(this.linerPanel5);
            this.pnlExpression.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlExpression.Location = new System.Drawing.Point(0, 56);
            this.pnlExpression.Name = "pnlExpression";
            this.pnlExpression.Size = new System.Drawing.Size(990, 120);
            this.pnlExpression.TabIndex = 24;
            // 
            // ValueFilterEditer
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.pnlExpression);
            this.Controls.Add(this.blnEnabled);
            this.Controls.Add(this.label4);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "ValueFilterEditer";
            this.Size = new System.Drawing.Size(990, 230);
            this.Load += new System.EventHandler(this.ValueFilterEditer_Load);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.pnlExpression.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private Ralvero.Common.UI.BoolBox blnEnabled;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.ComboBox cboValue1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.ComboBox cboComparisonOp22;
        private System.Windows.Forms.ComboBox cboLogicalOp;
        private Ralvero.Common.UI.NumericBox numValue12;
        private Ralvero.Common.UI.NumericBox numValue22;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.Panel panel5;
        /// <summary>
        /// Editor component whose events drive the copies between Config and the controls.
        /// </summary>
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.ComboBox cboComparisonOp11;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.NumericBox numValue11;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.ComboBox cboComparisonOp21;
        private System.Windows.Forms.Panel panel9;
        private Ralvero.Common.UI.NumericBox numValue21;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Panel pnlExpression;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.ComboBox cboComparisonOp12;
        private System.Windows.Forms.ComboBox cboValue2;
    }
}
