/*
 * Wizard step where the user picks the target sensor type and sets whether only data from
 * operating equipment is aggregated, editing the config that Seq holds. Init gives a new config a
 * default sensor type, keeps a copy of it and refreshes the editor. The editor's ConfigToCtl and
 * CtlToConfig events run through the Flow property, which pairs each control with its config
 * field. Validating either control calls editor.Update, and GoForward updates once more, has Seq
 * check the config, then opens the common-settings step.
 */
using System;
using System.Linq;
using System.ComponentModel;
using System.Windows.Forms;
using EvlaTix.KMLib;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    public class EditSensorDataConfigStepCtrl : StepCtrlBase
    {
        #region コンポーネントデザイナにより生成されたコード

        /// <summary> 
        /// 必要なデザイナ変数です。
        /// </summary>
        private IContainer components;
        private Editor editor;
        private Panel panel1;
        private Panel panel2;
        private LinerPanel linerPanel2;
        private Panel panel5;
        private Panel panel3;
        private LinerPanel linerPanel4;
        private Label label2;
        private LinerPanel linerPanel3;
        private BoolBox bbxWillAggregateOnlyOperating;
        private Caption caption1;
        private Panel panel4;
        private Panel pnlTargetData;
        private LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cbxTargetSensors;
        private Caption caption3;
        private Panel panel7;
        private Label label1;

        #endregion

        #region プロパティ

        /// <summary>
        /// Reads through to Seq on every access, so the step always works on whatever config Seq
        /// holds at that moment.
        /// </summary>
        McIndicatorManageConfig EditedConfig { get { return Seq.EditedConfig; } }
        McIndicatorManageConfig SrcConfig { get; } = new McIndicatorManageConfig();

        #endregion

        public EditSensorDataConfigStepCtrl()
        {
            InitializeComponent();

            // In the designer the constructor stops after layout, skipping the Gui setup and the
            // resource text lookups.
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);
            label2.Text = ResStr(1);
            caption1.Text = ResStr(2);
            caption3.Text = ResStr(3);
            label1.Text = ResStr(4);
        }

        public override int StepNo { get { return 2; } }
        /// <summary>
        /// Going back is offered only while a new config is being created.
        /// </summary>
        public override bool CanUsePrevButton { get { return Seq.IsNewConfig; } }
        public override bool CanUseNextButton { get { return true; } }
        public override bool CheckGoBack()
        {
            // Copies the control values into the config before leaving, so edits made on this step
            // are kept; going back is never refused.
            editor.Update();
            return true;
        }
        public override void GoForward()
        {
            try
            {
                editor.Update();
                // If this check throws, Navigate is not reached and the error is shown, so the
                // user stays on this step.
                Seq.CheckEditedDataConfig(EditedConfig);
                Navigate(new EditCommonConfigStepCtrl());
            }
            catch (Exception err)
            {
                Program.ShowErrMsgBox(err);
            }
        }

        public override void Init()
        {
            // Only a new config that has no trend name yet gets a default. If
            // CurrentSensorDataTypes is empty, TrendType becomes the default value of the key
            // type.
            if (Seq.IsNewConfig && EditedConfig.TrendName.IsNullOrWhiteSpace())
            {
                EditedConfig.TrendType = Seq.CurrentSensorDataTypes.Keys.FirstOrDefault();
                EditedConfig.TrendName = Seq.CurrentSensorDataTypes.ValueOrDefault(EditedConfig.TrendType);
            }
            // The copy is taken after any default is applied, so it matches the config as the step
            // opened.
            SrcConfig.CopyFrom(EditedConfig);
            editor.Update(false);
        }


        /// <summary>
        /// A new flow is built on each get, so the bindings always point at the current
        /// EditedConfig.
        /// </summary>
        EditorFlow<McIndicatorManageConfig> Flow
        {
            get
            {
                var flow = new EditorFlow<McIndicatorManageConfig>(EditedConfig);
                flow.Add(bbxWillAggregateOnlyOperating,
                                x => x.WillAggregateOnlyOperatingSensorData);
                flow.Add(() =>
                {
                    cbxTargetSensors.Items.Set(Seq.CurrentSensorDataTypes.Keys.ToList(),
                              x => Seq.CurrentSensorDataTypes[x]);
                    // FindIndex gives -1 when TrendType is not among the keys, which leaves the
                    // combo box with no selection.
                    cbxTargetSensors.SelectedIndex = (Seq.CurrentSensorDataTypes.Keys.ToList()).FindIndex(x => x == EditedConfig.TrendType);
                }, () =>
                {
                    EditedConfig.TrendType = cbxTargetSensors.SelectedItem(EditedConfig.TrendType);
                    // Looks up the display name for the chosen key, then mirrors the type and name
                    // into TrendInfo so all three stay in step.
                    EditedConfig.TrendName = Seq.CurrentSensorDataTypes.ValueOrDefault(EditedConfig.TrendType);
                    EditedConfig.TrendInfo.TrendType = EditedConfig.TrendType;
                    EditedConfig.TrendInfo.Name = EditedConfig.TrendName;
                });
                return flow;
            }
        }

        private void editor_ConfigToCtl(object sender, System.EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, System.EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void ctrl_Change(object sender, System.EventArgs e)
        {
            // The combo box and the bool box both call this on Validated, so each edit is pushed
            // into the config.
            editor.Update();
        }

        static string ResStr(int no)
        {
            // Text is looked up under this class's key with numbers 1 to 4, as the constructor
            // uses them.
            return ViewerPlugin.ResStr.Get("EditSensorDataConfigStepCtrl", no);
        }


        #region コンポーネント デザイナにより生成されたコード

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary> 
        /// デザイナサポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        void InitializeComponent()
        {
            this.components = new Container();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel1 = new Panel();
            this.panel2 = new Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.panel5 = new Panel();
            this.panel3 = new Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label2 = new Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.bbxWillAggregateOnlyOperating = new Ralvero.Common.UI.BoolBox();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.panel4 = new Panel();
            this.pnlTargetData = new Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.cbxTargetSensors = new System.Windows.Forms.ComboBox();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.panel7 = new Panel();
            this.label1 = new Label();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.pnlTargetData.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Size = new System.Drawing.Size(1023, 600);
            this.pnlMain.Controls.SetChildIndex(this.panel1, 0);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel2);
            this.panel1.Dock = DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1023, 600);
            this.panel1.TabIndex = 1;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.linerPanel2);
            this.panel2.Controls.Add(this.label1);
            this.panel2.Dock = DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1023, 600);
            this.panel2.TabIndex = 7;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.panel5);
            this.linerPanel2.Dock = DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 80);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new Padding(0, 3, 0, 3);
            this.linerPanel2.Size = new System.Drawing.Size(1023, 520);
            this.linerPanel2.TabIndex = 6;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // panel5
            // 
            this.linerPanel2.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.CenterInCell);
            this.panel5.Controls.Add(this.panel3);
            this.panel5.Controls.Add(this.pnlTargetData);
            this.panel5.Location = new System.Drawing.Point(211, 3);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(600, 514);
            this.panel5.TabIndex = 0;
            this.linerPanel2.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.MiddleInCell);
            // 
            // panel3
            // 
            this.panel3.AutoSize = true;
            this.panel3.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.panel3.Controls.Add(this.linerPanel4);
            this.panel3.Controls.Add(this.linerPanel3);
            this.panel3.Controls.Add(this.caption1);
            this.panel3.Controls.Add(this.panel4);
            this.panel3.Dock = DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 111);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(600, 138);
            this.panel3.TabIndex = 5;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label2);
            this.linerPanel4.Dock = DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 116);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(600, 22);
            this.linerPanel4.TabIndex = 8;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.CenterInCell);
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(108, 3);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(385, 16);
            this.label2.TabIndex = 4;
            this.label2.Text = "||※ONの場合、設備が稼働中のデータのみ集計を行います||";
            this.linerPanel4.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.bbxWillAggregateOnlyOperating);
            this.linerPanel3.Dock = DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 35);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(600, 81);
            this.linerPanel3.TabIndex = 7;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // bbxWillAggregateOnlyOperating
            // 
            this.bbxWillAggregateOnlyOperating.FalseText = "OFF";
            this.bbxWillAggregateOnlyOperating.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.bbxWillAggregateOnlyOperating, Ralvero.Common.UI.LinerPanelHorizontalDock.CenterInCell);
            this.bbxWillAggregateOnlyOperating.IsVertical = false;
            this.bbxWillAggregateOnlyOperating.Location = new System.Drawing.Point(125, 25);
            this.bbxWillAggregateOnlyOperating.Name = "bbxWillAggregateOnlyOperating";
            this.bbxWillAggregateOnlyOperating.ReversArrange = false;
            this.bbxWillAggregateOnlyOperating.Size = new System.Drawing.Size(350, 30);
            this.bbxWillAggregateOnlyOperating.Style = Ralvero.Common.UI.BoolBoxStyle.OneLabel;
            this.bbxWillAggregateOnlyOperating.TabIndex = 6;
            this.bbxWillAggregateOnlyOperating.TrueText = "ON";
            this.bbxWillAggregateOnlyOperating.Value = true;
            this.linerPanel3.SetVerticalDock(this.bbxWillAggregateOnlyOperating, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.bbxWillAggregateOnlyOperating.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = DockStyle.Top;
            this.caption1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.caption1.Location = new System.Drawing.Point(0, 15);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(600, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Text;
            this.caption1.TabIndex = 3;
            this.caption1.TabStop = false;
            this.caption1.Text = "||稼働中のみ管理対象に||";
            // 
            // panel4
            // 
            this.panel4.Dock = DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(600, 15);
            this.panel4.TabIndex = 0;
            // 
            // pnlTargetData
            // 
            this.pnlTargetData.AutoSize = true;
            this.pnlTargetData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlTargetData.Controls.Add(this.linerPanel1);
            this.pnlTargetData.Controls.Add(this.caption3);
            this.pnlTargetData.Controls.Add(this.panel7);
            this.pnlTargetData.Dock = DockStyle.Top;
            this.pnlTargetData.Location = new System.Drawing.Point(0, 0);
            this.pnlTargetData.Name = "pnlTargetData";
            this.pnlTargetData.Size = new System.Drawing.Size(600, 111);
            this.pnlTargetData.TabIndex = 3;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.cbxTargetSensors);
            this.linerPanel1.Dock = DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 30);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(600, 81);
            this.linerPanel1.TabIndex = 6;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // cbxTargetSensors
            // 
            this.cbxTargetSensors.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbxTargetSensors.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cbxTargetSensors.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cbxTargetSensors, Ralvero.Common.UI.LinerPanelHorizontalDock.CenterInCell);
            this.cbxTargetSensors.Location = new System.Drawing.Point(125, 27);
            this.cbxTargetSensors.Name = "cbxTargetSensors";
            this.cbxTargetSensors.Size = new System.Drawing.Size(350, 27);
            this.cbxTargetSensors.TabIndex = 5;
            this.linerPanel1.SetVerticalDock(this.cbxTargetSensors, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cbxTargetSensors.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = DockStyle.Top;
            this.caption3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.caption3.Location = new System.Drawing.Point(0, 10);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(600, 20);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Text;
            this.caption3.TabIndex = 3;
            this.caption3.TabStop = false;
            this.caption3.Text = "||対象センサー||";
            // 
            // panel7
            // 
            this.panel7.Dock = DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(600, 10);
            this.panel7.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.Dock = DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(1023, 80);
            this.label1.TabIndex = 1;
            this.label1.Text = "||対象とするセンサーを選択してください。\nセンサーデータは1日毎に集計されます。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // EditSensorDataConfigStepCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.DetailVisible = false;
            this.Name = "EditSensorDataConfigStepCtrl";
            this.Size = new System.Drawing.Size(1073, 600);
            this.pnlMain.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.pnlTargetData.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
