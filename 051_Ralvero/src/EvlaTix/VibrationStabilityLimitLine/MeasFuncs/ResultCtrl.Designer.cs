using System.Drawing;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
    partial class ResultCtrl
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(ResultCtrl));
            this.lblMessage = new System.Windows.Forms.Label();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel9 = new System.Windows.Forms.Panel();
            this.gCoherence = new TChartEx();
            this.caption4 = new Caption();
            this.panel10 = new System.Windows.Forms.Panel();
            this.gCompliance = new TChartEx();
            this.caption3 = new Caption();
            this.panel8 = new System.Windows.Forms.Panel();
            this.gTopology = new TChartEx();
            this.caption2 = new Caption();
            this.linerPanel1 = new LinerPanel();
            this.btnResultExport = new KMLib.Controls.KmButton();
            this.linerPanel2 = new LinerPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel4 = new LinerPanel();
            this.btnSaveAndLimitLine = new KMLib.Controls.KmButton();
            this.panel5 = new System.Windows.Forms.Panel();
            this.btnSaveAndEnd = new KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel9.SuspendLayout();
            this.panel10.SuspendLayout();
            this.panel8.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.tableLayoutPanel1);
            this.pnlMain.Controls.Add(this.lblMessage);
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.TabIndex = 1;
            // 
            // lblMessage
            // 
            this.lblMessage.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMessage.Font = new Font("MS UI Gothic", 15.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            this.lblMessage.Location = new Point(0, 40);
            this.lblMessage.Name = "lblMessage";
            this.lblMessage.Size = new Size(700, 45);
            this.lblMessage.TabIndex = 6;
            this.lblMessage.Text = "***";
            this.lblMessage.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.panel9, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.panel10, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.panel8, 0, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new Point(0, 85);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel1.Size = new Size(700, 444);
            this.tableLayoutPanel1.TabIndex = 7;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.gCoherence);
            this.panel9.Controls.Add(this.caption4);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel9.Location = new Point(3, 299);
            this.panel9.Name = "panel9";
            this.panel9.Size = new Size(694, 142);
            this.panel9.TabIndex = 2;
            // 
            // gCoherence
            // 
            InitGraphStyle(this.gCoherence);
            this.gCoherence.Name = "gCoherence";
            this.gCoherence.TabIndex = 3;
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = Color.Empty;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new Point(0, 0);
            this.caption4.Name = "caption4";
            this.caption4.Size = new Size(694, 20);
            this.caption4.Style = CaptionStyle.Normal;
            this.caption4.TabIndex = 2;
            this.caption4.TabStop = false;
            this.caption4.Text = "||コヒーレンス||";
            // 
            // panel10
            // 
            this.panel10.Controls.Add(this.gCompliance);
            this.panel10.Controls.Add(this.caption3);
            this.panel10.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel10.Location = new Point(3, 151);
            this.panel10.Name = "panel10";
            this.panel10.Size = new Size(694, 142);
            this.panel10.TabIndex = 0;
            // 
            // gCompliance
            // 
            InitGraphStyle(this.gCompliance);
            this.gCompliance.Name = "gCompliance";
            this.gCompliance.TabIndex = 3;
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new Point(0, 0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new Size(694, 20);
            this.caption3.Style = CaptionStyle.Normal;
            this.caption3.TabIndex = 2;
            this.caption3.TabStop = false;
            this.caption3.Text = "||コンプライアンス||";
            // 
            // panel8
            // 
            this.panel8.Controls.Add(this.gTopology);
            this.panel8.Controls.Add(this.caption2);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel8.Location = new Point(3, 3);
            this.panel8.Name = "panel8";
            this.panel8.Size = new Size(694, 142);
            this.panel8.TabIndex = 1;
            // 
            // gTopology
            // 
            InitGraphStyle(this.gTopology);
            this.gTopology.Name = "gTopology";
            this.gTopology.TabIndex = 2;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new Size(694, 20);
            this.caption2.Style = CaptionStyle.Normal;
            this.caption2.TabIndex = 1;
            this.caption2.TabStop = false;
            this.caption2.Text = "||位相||";
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnResultExport);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            InitLinerPanelStyle(this.linerPanel1);
            this.linerPanel1.Location = new Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new Size(700, 40);
            this.linerPanel1.TabIndex = 8;
            // 
            // btnResultExport
            // 
            this.btnResultExport.BackgroundImage = ((Image)(resources.GetObject("btnResultExport.BackgroundImage")));
            InitButtonStyle(this.btnResultExport);
            this.linerPanel1.SetHorizontalDock(this.btnResultExport, LinerPanelHorizontalDock.Left);
            this.btnResultExport.Location = new Point(3, 3);
            this.btnResultExport.Name = "btnResultExport";
            this.btnResultExport.Size = new Size(136, 34);
            this.btnResultExport.TabIndex = 0;
            this.btnResultExport.Text = "||測定結果出力||";
            this.linerPanel1.SetVerticalDock(this.btnResultExport, LinerPanelVerticalDock.Fill);
            this.btnResultExport.Click += new System.EventHandler(this.btnResultExport_Click);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.panel2);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            InitLinerPanelStyle(this.linerPanel2);
            this.linerPanel2.Location = new Point(0, 529);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new Size(700, 71);
            this.linerPanel2.TabIndex = 9;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.linerPanel4);
            this.linerPanel2.SetHorizontalDock(this.panel2, LinerPanelHorizontalDock.Fill);
            this.panel2.Location = new Point(7, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new Size(687, 71);
            this.panel2.TabIndex = 0;
            this.linerPanel2.SetVerticalDock(this.panel2, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.btnSaveAndLimitLine);
            this.linerPanel4.Controls.Add(this.panel5);
            this.linerPanel4.Controls.Add(this.btnSaveAndEnd);
            this.linerPanel4.Controls.Add(this.panel3);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
            InitLinerPanelStyle(this.linerPanel4);
            this.linerPanel4.Location = new Point(0, 0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new Size(687, 71);
            this.linerPanel4.TabIndex = 1;
            // 
            // btnSaveAndLimitLine
            // 
            this.btnSaveAndLimitLine.BackgroundImage = ((Image)(resources.GetObject("btnSaveAndLimitLine.BackgroundImage")));
            InitButtonStyle(this.btnSaveAndLimitLine);
            this.linerPanel4.SetHorizontalDock(this.btnSaveAndLimitLine, LinerPanelHorizontalDock.Right);
            this.btnSaveAndLimitLine.Location = new Point(492, 10);
            this.btnSaveAndLimitLine.Name = "btnSaveAndLimitLine";
            this.btnSaveAndLimitLine.Size = new Size(170, 50);
            this.btnSaveAndLimitLine.TabIndex = 5;
            this.btnSaveAndLimitLine.Text = "***";
            this.linerPanel4.SetVerticalDock(this.btnSaveAndLimitLine, LinerPanelVerticalDock.Center);
            this.btnSaveAndLimitLine.Click += new System.EventHandler(this.btnSaveAndLimitLine_Click);
            // 
            // panel5
            // 
            this.linerPanel4.SetHorizontalDock(this.panel5, LinerPanelHorizontalDock.Right);
            this.panel5.Location = new Point(662, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new Size(25, 71);
            this.panel5.TabIndex = 4;
            this.linerPanel4.SetVerticalDock(this.panel5, LinerPanelVerticalDock.Fill);
            // 
            // btnSaveAndEnd
            // 
            this.btnSaveAndEnd.BackgroundImage = ((Image)(resources.GetObject("btnSaveAndEnd.BackgroundImage")));
            InitButtonStyle(this.btnSaveAndEnd);
            this.linerPanel4.SetHorizontalDock(this.btnSaveAndEnd, LinerPanelHorizontalDock.Left);
            this.btnSaveAndEnd.Location = new Point(25, 10);
            this.btnSaveAndEnd.Name = "btnSaveAndEnd";
            this.btnSaveAndEnd.Size = new Size(170, 50);
            this.btnSaveAndEnd.TabIndex = 0;
            this.btnSaveAndEnd.Text = "***";
            this.linerPanel4.SetVerticalDock(this.btnSaveAndEnd, LinerPanelVerticalDock.Center);
            this.btnSaveAndEnd.Click += new System.EventHandler(this.btnSaveAndEnd_Click);
            // 
            // panel3
            // 
            this.linerPanel4.SetHorizontalDock(this.panel3, LinerPanelHorizontalDock.Left);
            this.panel3.Location = new Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new Size(25, 71);
            this.panel3.TabIndex = 1;
            this.linerPanel4.SetVerticalDock(this.panel3, LinerPanelVerticalDock.Fill);
            // 
            // ResultCtrl
            // 
            this.AutoScaleDimensions = new SizeF(9F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "ResultCtrl";
            this.Load += new System.EventHandler(this.ResultCtrl_Load);
            this.pnlMain.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel9.ResumeLayout(false);
            this.panel10.ResumeLayout(false);
            this.panel8.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// グラフの共通スタイルを設定します
        /// </summary>
        /// <param name="graph">グラフ</param>
        private static void InitGraphStyle(TChartEx graph)
        {
            graph.Aspect.View3D = false;

            var axes = new Steema.TeeChart.Axis[]
            {
                graph.Axes.Bottom,
                graph.Axes.Depth,
                graph.Axes.DepthTop,
                graph.Axes.Left,
                graph.Axes.Right,
                graph.Axes.Top,
            };
            foreach (var axis in axes)
                InitAxisStyle(axis);

            graph.Axes.Depth.LabelsAsSeriesTitles    = true;
            graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            graph.Axes.Depth.RelativePosition = 1d;
            graph.Axes.Right.RelativePosition = 1d;
            graph.Axes.Top.RelativePosition   = 1d;
            graph.Axes.Right.Visible = false;
            graph.Axes.Top.Visible   = false;

            graph.BackColor = Color.Transparent;
            graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            graph.CanMovePosLabelToHorizon = false;
            graph.Dock = System.Windows.Forms.DockStyle.Fill;

            SetBevel(graph.Footer);
            SetBevel(graph.Header);
            graph.Header.Font.Brush.Color = Color.Black;
            graph.Header.Lines = new string[0];
            graph.Header.Visible = false;

            SetBevel(graph.Legend);
            graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            SetBevel(graph.Legend.Title);
            graph.Legend.Visible = false;

            graph.Location = new Point(0, 20);

            SetBevel(graph.Panel);
            graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            graph.Panel.Brush.Color = Color.FromArgb(216, 216, 216);
            graph.Panel.Brush.Gradient.Visible = false;
            graph.Panel.MarginBottom = 6d;
            graph.Panel.MarginLeft   = 6d;
            graph.Panel.MarginRight  = 6d;
            graph.Panel.MarginTop    = 12d;
            graph.Panel.MarginUnits  = Steema.TeeChart.PanelMarginUnits.Pixels;
            graph.Panel.Transparent  = true;

            graph.Panning.Allow = Steema.TeeChart.ScrollModes.Horizontal;

            graph.PosLabelBackColor = SystemColors.ControlLight;
            graph.PosLabelForeColor = SystemColors.ControlText;
            graph.PosLabelTextAlign = Way2H.Center;
            graph.ShowPosLabel = false;
            graph.Size = new Size(694, 122);

            SetBevel(graph.SubFooter);
            SetBevel(graph.SubHeader);

            SetBevel(graph.Walls.Back);
            graph.Walls.Back.Brush.Color = Color.White;
            graph.Walls.Back.Brush.Gradient.Visible = false;
            SetBevel(graph.Walls.Bottom);
            SetBevel(graph.Walls.Left);
            SetBevel(graph.Walls.Right);

            graph.WheelZoomAllow = null;
            graph.Zoom.Allow = false;
            graph.Zoom.AnimatedSteps = 16;
            graph.Zoom.Brush.Color = Color.Blue;
            graph.Zoom.Brush.Visible = false;
            graph.Zoom.History = true;
            graph.Zoom.MinPixels = 4;
            graph.Zoom.Pen.Color = Color.Blue;
        }

        /// <summary>
        /// 軸の共通スタイルを設定します
        /// </summary>
        /// <param name="axis">軸</param>
        private static void InitAxisStyle(Steema.TeeChart.Axis axis)
        {
            axis.Automatic = false;
            axis.AutomaticMaximum = false;
            axis.AutomaticMinimum = false;
            axis.AxisPen.Width = 1;
            SetBevel(axis.Labels);
            axis.Labels.Font.Size = 9;
            axis.Labels.Font.SizeFloat = 9F;
            axis.Labels.Separation = 1;
            axis.Labels.ValueFormat = "0.#####;;0";
            axis.Maximum = 100d;
            axis.MaximumOffset = 1;
            axis.Minimum = 0d;
            axis.MinimumOffset = 1;
            axis.MinorTicks.Color = Color.Black;
            axis.MinorTicks.Length = 1;
            axis.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            axis.Ticks.Color = Color.Black;
            axis.Ticks.Length = 3;
            SetBevel(axis.Title);
            axis.Title.Font.Size = 9;
            axis.Title.Font.SizeFloat = 9F;
        }

        /// <summary>
        /// ベベルの色を設定します
        /// </summary>
        /// <param name="shape">図形</param>
        private static void SetBevel(Steema.TeeChart.Drawing.Shape shape)
        {
            shape.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            shape.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            shape.Bevel.StringColorOne = "FFFFFFFF";
            shape.Bevel.StringColorTwo = "FF808080";
        }

        /// <summary>
        /// LinerPanel の共通スタイルを設定します
        /// </summary>
        /// <param name="panel">パネル</param>
        private static void InitLinerPanelStyle(LinerPanel panel)
        {
            panel.Header.FontSize = 0F;
            panel.Header.ForeColor = SystemColors.ControlText;
            panel.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            panel.Header.Text = "";
            panel.Header.TextAlign = ContentAlignment.MiddleLeft;
            panel.Header.Visible = false;
            panel.Header.Width = 150;
            panel.UnderlineColor = SystemColors.ControlDark;
            panel.UnderlineVisible = false;
        }

        /// <summary>
        /// ボタンの共通スタイルを設定します
        /// </summary>
        /// <param name="button">ボタン</param>
        private static void InitButtonStyle(KMLib.Controls.KmButton button)
        {
            button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            button.BackgroundSize = 0;
            button.DisabledImage = null;
            button.EnabledImage = null;
            button.FillColor = Color.Transparent;
            button.FillColor2 = Color.Transparent;
            button.Style = ButtonStyle.Normal;
            button.UseVisualStyleBackColor = true;
        }

        private System.Windows.Forms.Label lblMessage;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel9;
        private TChartEx gCoherence;
        private Caption caption4;
        private System.Windows.Forms.Panel panel10;
        private TChartEx gCompliance;
        private Caption caption3;
        private System.Windows.Forms.Panel panel8;
        private TChartEx gTopology;
        private Caption caption2;
        private LinerPanel linerPanel1;
        private KMLib.Controls.KmButton btnResultExport;
        private LinerPanel linerPanel2;
        private System.Windows.Forms.Panel panel2;
        private LinerPanel linerPanel4;
        private KMLib.Controls.KmButton btnSaveAndLimitLine;
        private System.Windows.Forms.Panel panel5;
        private KMLib.Controls.KmButton btnSaveAndEnd;
        private System.Windows.Forms.Panel panel3;
    }
}
