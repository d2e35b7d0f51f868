/*
 * Implements a wizard page in the learning sequence where the user picks an Mc with a button and
 * sets a begin/end date range. The Flow binds the two date pickers to SearchConfig.DateMin and
 * DateMax, and refreshes the Mc label, install-status label and button state from Seq.SelectedMc.
 * Date validation and the select button both report changes through OnCtlChange. On load with no
 * McId, the page opens Mc selection by itself.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages {
    internal class McAndDatePage : LearningPageBase {

        private IContainer components;
        private LinerPanel linerPanel1;
        private Panel panel1;
        private Panel panel3;
        private Label label2;
        private Panel panel4;
        private Panel panel5;
        private Label label1;
        private KmButton btnMc;
        private Label label3;
        private LinerPanel linerPanel4;
        private Label lblMc;
        private LinerPanel linerPanel2;
        private DateTimePicker dtmEnd;
        private Label label5;
        private DateTimePicker dtmBegin;
        private PanelEx panelEx1;
        private Label lblInstall;
        private PanelEx panelEx2;

        public McAndDatePage() {
            InitializeComponent();

            Gui.Init(this);

            // Resource numbers 3 to 7 replace the designer placeholder texts; 1 and 2 are reserved
            // for the install status.
            label5.Text = ResStr(3);
            label3.Text = ResStr(4);
            btnMc.Text = ResStr(5);
            label1.Text = ResStr(6);
            label2.Text = ResStr(7);
        }

        /// <summary>「戻る」ボタンが有効か。</summary>
        public override bool CanUsePrevButton => true;

        /// <summary>「次へ」ボタンが有効か。</summary>
        public override bool CanUseNextButton => true;

        /// <summary>次へ進む。</summary>
        public override void GoForward() {
            // Moving focus off the active date picker fires its Validated event, so the typed
            // value reaches SearchConfig before the Mc id is checked.
            SelectNextControl(ActiveControl, true, true, true, true);
            OnCtlChange(true);

            // Runs before NavigateNext, so an exception here stops the page from advancing.
            SearchConfigMixIn.ValidateMcId(SearchConfig, Seq);

            NavigateNext();
        }

        protected override EditorFlow<LearningSeq> Flow {
            get {
                var e = new EditorFlow<LearningSeq>(Seq);

                e.Add(() => {
                    var i = Seq.SelectedMc;

                    // Mc selection is locked while Config.IsTestOnly is true.
                    btnMc.Enabled = Config.IsTestOnly.Not();

                    lblMc.Text = i.McStr("\n") ?? "";

                    // Shows empty text for an invalid Mc id; otherwise it shows resource 1 when
                    // the AI driver is installed and 2 when it is not.
                    lblInstall.Text = i.ValidMcId.Not() ? "" : (i.AiDriverInstalled) ? ResStr(1) : ResStr(2);
                    // Blends the judge colour halfway (0.5) toward white; a null selection gets
                    // the colour for false.
                    lblInstall.ForeColor = Gui.GetJudgeColor(i?.AiDriverInstalled ?? false).Blend(Color.White, 0.5);
                });
                e.Add(dtmBegin, x => x.SearchConfig.DateMin);
                e.Add(dtmEnd, x => x.SearchConfig.DateMax);

                return e;
            }
        }

        private void ctl_CtlChange(object sender, EventArgs e) {
            OnCtlChange(true);
        }

        private void btnMc_Click(object sender, EventArgs e) {
            Seq.SelectMc(this);
            OnCtlChange(false);
        }

        protected override void OnNavigatingInner() {
        }

        private static string ResStr(int no) {
            return ViewerPlugin.ResStr.Get(nameof(McAndDatePage), no);
        }

        private void McAndDatePage_Load(object sender, EventArgs e) {

            // Auto-selection happens only while no McId has been chosen yet.
            if (SearchConfig.McId.IsNullOrEmpty()) {

                Skin.Async(() => {

                    // Hops back to the UI thread, repaints the form, and pauses 0.1 s before
                    // clicking so the page is visible behind the selection dialog.
                    BeginInvoke(new Action(() => {

                        FindForm()?.Refresh();

                        0.1.Sec().Sleep();

                        btnMc.PerformClick();
                    }));
                });
            }
        }

        protected override void Dispose(bool disposing) {
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent() {
            var resources = new ComponentResourceManager(typeof(McAndDatePage));
            this.linerPanel1 = new LinerPanel();
            this.panel1 = new Panel();
            this.panelEx2 = new PanelEx();
            this.linerPanel2 = new LinerPanel();
            this.dtmEnd = new DateTimePicker();
            this.label5 = new Label();
            this.dtmBegin = new DateTimePicker();
            this.label3 = new Label();
            this.panelEx1 = new PanelEx();
            this.lblInstall = new Label();
            this.linerPanel4 = new LinerPanel();
            this.lblMc = new Label();
            this.btnMc = new KmButton();
            this.label1 = new Label();
            this.panel4 = new Panel();
            this.panel3 = new Panel();
            this.label2 = new Label();
            this.panel5 = new Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            //
            // pnlMain
            //
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new Size(800, 600);
            this.pnlMain.TabIndex = 1;
            //
            // linerPanel1
            //
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new Size(800, 600);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            //
            // panel1
            //
            this.panel1.Controls.Add(this.panelEx2);
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.label3);
            this.panel1.Controls.Add(this.panelEx1);
            this.panel1.Controls.Add(this.lblInstall);
            this.panel1.Controls.Add(this.linerPanel4);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.panel4);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, LinerPanelHorizontalDock.Center);
            this.panel1.Location = new Point(100, 0);
            this.panel1.MaximumSize = new Size(600, 0);
            this.panel1.MinimumSize = new Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(600, 600);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, LinerPanelVerticalDock.Fill);
            //
            // panelEx2
            //
            this.panelEx2.AutoScrollControlIntoView = true;
            this.panelEx2.BackColor = Color.Transparent;
            this.panelEx2.BorderColor = Color.Black;
            this.panelEx2.BorderStyle = DashStyle.Solid;
            this.panelEx2.BorderWidth = 0;
            this.panelEx2.Curvature = 0;
            this.panelEx2.Cutting = 0;
            this.panelEx2.Dock = DockStyle.Top;
            this.panelEx2.FillColor = Color.Transparent;
            this.panelEx2.FillColor2 = Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = Color.Empty;
            this.panelEx2.GradientMode = LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new Point(0, 397);
            this.panelEx2.MouseDownBackColor = Color.Empty;
            this.panelEx2.MouseOverBackColor = Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new Size(600, 40);
            this.panelEx2.TabIndex = 19;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            //
            // linerPanel2
            //
            this.linerPanel2.Controls.Add(this.dtmEnd);
            this.linerPanel2.Controls.Add(this.label5);
            this.linerPanel2.Controls.Add(this.dtmBegin);
            this.linerPanel2.Dock = DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new Point(0, 352);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new Size(600, 45);
            this.linerPanel2.TabIndex = 13;
            this.linerPanel2.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            //
            // dtmEnd
            //
            this.dtmEnd.Font = new Font("MS UI Gothic", 15.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.dtmEnd, LinerPanelHorizontalDock.Left);
            this.dtmEnd.Location = new Point(251, 8);
            this.dtmEnd.Name = "dtmEnd";
            this.dtmEnd.Size = new Size(200, 28);
            this.dtmEnd.TabIndex = 14;
            this.linerPanel2.SetVerticalDock(this.dtmEnd, LinerPanelVerticalDock.Center);
            this.dtmEnd.Validated += new EventHandler(this.ctl_CtlChange);
            //
            // label5
            //
            this.label5.AutoSize = true;
            this.label5.Font = new Font("MS UI Gothic", 15.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label5, LinerPanelHorizontalDock.Left);
            this.label5.Location = new Point(200, 12);
            this.label5.Name = "label5";
            this.label5.Size = new Size(51, 21);
            this.label5.TabIndex = 13;
            this.label5.Text = "||～||";
            this.linerPanel2.SetVerticalDock(this.label5, LinerPanelVerticalDock.Center);
            //
            // dtmBegin
            //
            this.dtmBegin.Font = new Font("MS UI Gothic", 15.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.dtmBegin, LinerPanelHorizontalDock.Left);
            this.dtmBegin.Location = new Point(0, 8);
            this.dtmBegin.Name = "dtmBegin";
            this.dtmBegin.Size = new Size(200, 28);
            this.dtmBegin.TabIndex = 12;
            this.linerPanel2.SetVerticalDock(this.dtmBegin, LinerPanelVerticalDock.Center);
            this.dtmBegin.Validated += new EventHandler(this.ctl_CtlChange);
            //
            // label3
            //
            this.label3.AutoSize = true;
            this.label3.Dock = DockStyle.Top;
            this.label3.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.label3.Location = new Point(0, 336);
            this.label3.Name = "label3";
            this.label3.Size = new Size(87, 16);
            this.label3.TabIndex = 4;
            this.label3.Text = "||対象期間||";
            //
            // panelEx1
            //
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = Color.Transparent;
            this.panelEx1.BorderColor = Color.Black;
            this.panelEx1.BorderStyle = DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = DockStyle.Top;
            this.panelEx1.FillColor = Color.Transparent;
            this.panelEx1.FillColor2 = Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = Color.Empty;
            this.panelEx1.GradientMode = LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new Point(0, 296);
            this.panelEx1.MouseDownBackColor = Color.Empty;
            this.panelEx1.MouseOverBackColor = Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new Size(600, 40);
            this.panelEx1.TabIndex = 14;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            //
            // lblInstall
            //
            this.lblInstall.AutoSize = true;
            this.lblInstall.Dock = DockStyle.Top;
            this.lblInstall.Font = new Font("Meiryo UI", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.lblInstall.ForeColor = Color.FromArgb(0, 192, 0);
            this.lblInstall.Location = new Point(0, 276);
            this.lblInstall.Name = "lblInstall";
            this.lblInstall.Size = new Size(39, 20);
            this.lblInstall.TabIndex = 15;
            this.lblInstall.Text = "***";
            //
            // linerPanel4
            //
            this.linerPanel4.Controls.Add(this.lblMc);
            this.linerPanel4.Controls.Add(this.btnMc);
            this.linerPanel4.Dock = DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new Point(0, 106);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new Size(600, 170);
            this.linerPanel4.TabIndex = 10;
            this.linerPanel4.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            //
            // lblMc
            //
            this.lblMc.Font = new Font("MS UI Gothic", 15.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.lblMc, LinerPanelHorizontalDock.Fill);
            this.lblMc.Location = new Point(0, 0);
            this.lblMc.Name = "lblMc";
            this.lblMc.Size = new Size(500, 170);
            this.lblMc.TabIndex = 9;
            this.lblMc.Text = "***";
            this.lblMc.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.lblMc, LinerPanelVerticalDock.Fill);
            //
            // btnMc
            //
            this.btnMc.BackgroundImage = ((Image)(resources.GetObject("btnMc.BackgroundImage")));
            this.btnMc.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnMc.BackgroundSize = 0;
            this.btnMc.DisabledImage = null;
            this.btnMc.EnabledImage = null;
            this.btnMc.FillColor = Color.Transparent;
            this.btnMc.FillColor2 = Color.Transparent;
            this.btnMc.Font = new Font("MS UI Gothic", 15.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.btnMc, LinerPanelHorizontalDock.Right);
            this.btnMc.Location = new Point(500, 60);
            this.btnMc.Name = "btnMc";
            this.btnMc.Size = new Size(100, 50);
            this.btnMc.Style = ButtonStyle.Normal;
            this.btnMc.TabIndex = 8;
            this.btnMc.Text = "||選択||";
            this.btnMc.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnMc, LinerPanelVerticalDock.Center);
            this.btnMc.Click += new EventHandler(this.btnMc_Click);
            //
            // label1
            //
            this.label1.AutoSize = true;
            this.label1.Dock = DockStyle.Top;
            this.label1.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new Point(0, 90);
            this.label1.Name = "label1";
            this.label1.Size = new Size(87, 16);
            this.label1.TabIndex = 4;
            this.label1.Text = "||対象設備||";
            //
            // panel4
            //
            this.panel4.Dock = DockStyle.Top;
            this.panel4.Location = new Point(0, 70);
            this.panel4.Name = "panel4";
            this.panel4.Size = new Size(600, 20);
            this.panel4.TabIndex = 7;
            //
            // panel3
            //
            this.panel3.Dock = DockStyle.Top;
            this.panel3.Location = new Point(0, 50);
            this.panel3.Name = "panel3";
            this.panel3.Size = new Size(600, 20);
            this.panel3.TabIndex = 4;
            //
            // label2
            //
            this.label2.Dock = DockStyle.Top;
            this.label2.Font = new Font("MS UI Gothic", 15.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new Size(600, 30);
            this.label2.TabIndex = 3;
            this.label2.Text = "||対象とする設備と期間を設定してください。||";
            this.label2.TextAlign = ContentAlignment.MiddleCenter;
            //
            // panel5
            //
            this.panel5.Dock = DockStyle.Top;
            this.panel5.Location = new Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new Size(600, 20);
            this.panel5.TabIndex = 9;
            //
            // McAndDatePage
            //
            this.AutoScaleMode = AutoScaleMode.None;
            this.Name = "McAndDatePage";
            this.Size = new Size(900, 600);
            this.Load += new EventHandler(this.McAndDatePage_Load);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
