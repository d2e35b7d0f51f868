using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using GalleVio;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls
{
    partial class ResultsGraphCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ResultsGraphCtrl));
            this.lpPnl = new Ralvero.Common.UI.LinerPanel();
            this.pnlTargetMc = new System.Windows.Forms.Panel();
            this.btnNextMc = new EvlaTix.KMLib.Controls.KmButton();
            this.lblMcName = new System.Windows.Forms.Label();
            this.btnPrevMc = new EvlaTix.KMLib.Controls.KmButton();
            this.bolTargetMcAll = new Ralvero.Common.UI.BoolBox();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboMonth = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.lpTargetMc = new Ralvero.Common.UI.LinerPanel();
            this.lblTargetMcName = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.lpPnl.SuspendLayout();
            this.pnlTargetMc.SuspendLayout();
            this.lpTargetMc.SuspendLayout();
            this.SuspendLayout();
            // 
            // lpPnl
            // 
            this.lpPnl.Controls.Add(this.pnlTargetMc);
            this.lpPnl.Controls.Add(this.bolTargetMcAll);
            this.lpPnl.Controls.Add(this.label2);
            this.lpPnl.Controls.Add(this.linerPanelSeparator1);
            this.lpPnl.Controls.Add(this.cboMonth);
            this.lpPnl.Controls.Add(this.label1);
            this.lpPnl.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpPnl.Header.FontSize = 0F;
            this.lpPnl.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpPnl.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpPnl.Header.Text = "";
            this.lpPnl.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpPnl.Header.Visible = false;
            this.lpPnl.Header.Width = 150;
            this.lpPnl.Location = new System.Drawing.Point(0, 0);
            this.lpPnl.Name = "lpPnl";
            this.lpPnl.Size = new System.Drawing.Size(1024, 35);
            this.lpPnl.TabIndex = 0;
            this.lpPnl.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpPnl.UnderlineVisible = false;
            // 
            // pnlTargetMc
            // 
            this.pnlTargetMc.AutoSize = true;
            this.pnlTargetMc.Controls.Add(this.btnNextMc);
            this.pnlTargetMc.Controls.Add(this.lblMcName);
            this.pnlTargetMc.Controls.Add(this.btnPrevMc);
            this.lpPnl.SetHorizontalDock(this.pnlTargetMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlTargetMc.Location = new System.Drawing.Point(458, 0);
            this.pnlTargetMc.Name = "pnlTargetMc";
            this.pnlTargetMc.Size = new System.Drawing.Size(219, 35);
            this.pnlTargetMc.TabIndex = 9;
            this.lpPnl.SetVerticalDock(this.pnlTargetMc, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnNextMc
            // 
            this.btnNextMc.BackColor = System.Drawing.Color.Transparent;
            this.btnNextMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNextMc.BackgroundImage")));
            this.btnNextMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNextMc.BackgroundSize = 0;
            this.btnNextMc.DisabledImage = null;
            this.btnNextMc.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnNextMc.EnabledImage = null;
            this.btnNextMc.FillColor = System.Drawing.Color.Transparent;
            this.btnNextMc.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNextMc.FlatAppearance.BorderSize = 0;
            this.btnNextMc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnNextMc.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnNextMc.Image = global::EvlaTix.AutomaticProductionLoadForecastPlugin.Properties.Resources.right;
            this.btnNextMc.Location = new System.Drawing.Point(193, 0);
            this.btnNextMc.Margin = new System.Windows.Forms.Padding(0);
            this.btnNextMc.Name = "btnNextMc";
            this.btnNextMc.Size = new System.Drawing.Size(26, 35);
            this.btnNextMc.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnNextMc.TabIndex = 7;
            this.btnNextMc.UseVisualStyleBackColor = false;
            this.btnNextMc.Click += new System.EventHandler(this.btnNextMc_Click);
            // 
            // lblMcName
            // 
            this.lblMcName.Dock = System.Windows.Forms.DockStyle.Left;
            this.lblMcName.Font = new System.Drawing.Font("Meiryo UI", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMcName.Location = new System.Drawing.Point(26, 0);
            this.lblMcName.Name = "lblMcName";
            this.lblMcName.Size = new System.Drawing.Size(167, 35);
            this.lblMcName.TabIndex = 8;
            this.lblMcName.Text = "*******";
            this.lblMcName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // btnPrevMc
            // 
            this.btnPrevMc.BackColor = System.Drawing.Color.Transparent;
            this.btnPrevMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPrevMc.BackgroundImage")));
            this.btnPrevMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPrevMc.BackgroundSize = 0;
            this.btnPrevMc.DisabledImage = null;
            this.btnPrevMc.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnPrevMc.EnabledImage = null;
            this.btnPrevMc.FillColor = System.Drawing.Color.Transparent;
            this.btnPrevMc.FillColor2 = System.Drawing.Color.Transparent;
            this.btnPrevMc.FlatAppearance.BorderSize = 0;
            this.btnPrevMc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnPrevMc.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnPrevMc.Image = global::EvlaTix.AutomaticProductionLoadForecastPlugin.Properties.Resources.left;
            this.btnPrevMc.Location = new System.Drawing.Point(0, 0);
            this.btnPrevMc.Margin = new System.Windows.Forms.Padding(0);
            this.btnPrevMc.Name = "btnPrevMc";
            this.btnPrevMc.Size = new System.Drawing.Size(26, 35);
            this.btnPrevMc.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnPrevMc.TabIndex = 6;
            this.btnPrevMc.UseVisualStyleBackColor = false;
            this.btnPrevMc.Click += new System.EventHandler(this.btnPrevMc_Click);
            // 
            // bolTargetMcAll
            // 
            this.bolTargetMcAll.AutoSize = true;
            this.bolTargetMcAll.FalseText = "||個別設備||";
            this.bolTargetMcAll.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpPnl.SetHorizontalDock(this.bolTargetMcAll, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolTargetMcAll.IsVertical = false;
            this.bolTargetMcAll.Location = new System.Drawing.Point(255, 9);
            this.bolTargetMcAll.Name = "bolTargetMcAll";
            this.bolTargetMcAll.ReversArrange = false;
            this.bolTargetMcAll.Size = new System.Drawing.Size(203, 17);
            this.bolTargetMcAll.Style = Ralvero.Common.UI.BoolBoxStyle.Switch;
            this.bolTargetMcAll.TabIndex = 4;
            this.bolTargetMcAll.TrueText = "||全設備||";
            this.bolTargetMcAll.Value = true;
            this.lpPnl.SetVerticalDock(this.bolTargetMcAll, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.bolTargetMcAll.ValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpPnl.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(184, 11);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(71, 13);
            this.label2.TabIndex = 3;
            this.label2.Text = "||表示対象||";
            this.lpPnl.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanelSeparator1
            // 
            this.lpPnl.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(179, 0);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(5, 35);
            this.linerPanelSeparator1.TabIndex = 2;
            this.lpPnl.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboMonth
            // 
            this.cboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboMonth.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cboMonth.FormattingEnabled = true;
            this.lpPnl.SetHorizontalDock(this.cboMonth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboMonth.Location = new System.Drawing.Point(58, 7);
            this.cboMonth.Name = "cboMonth";
            this.cboMonth.Size = new System.Drawing.Size(121, 21);
            this.cboMonth.TabIndex = 1;
            this.lpPnl.SetVerticalDock(this.cboMonth, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboMonth.SelectionChangeCommitted += new System.EventHandler(this.ctrl_change);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpPnl.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 11);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(58, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "||表示月||";
            this.lpPnl.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // graph
            // 
            this.graph.Aspect.View3D = false;
            // 
            // graph.Axes
            // 
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            // 
            // graph.Axes.Bottom.Labels
            // 
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Labels.Font.Size = 9;
            this.graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Bottom.Labels.Separation = 1;
            this.graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Bottom.Maximum = 100D;
            this.graph.Axes.Bottom.MaximumOffset = 1;
            this.graph.Axes.Bottom.Minimum = 0D;
            this.graph.Axes.Bottom.MinimumOffset = 1;
            this.graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.MinorTicks.Length = 1;
            this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.Ticks.Length = 3;
            // 
            // graph.Axes.Bottom.Title
            // 
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            // 
            // graph.Axes.Depth.Labels
            // 
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Labels.Font.Size = 9;
            this.graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Labels.Separation = 1;
            this.graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graph.Axes.Depth.Maximum = 100D;
            this.graph.Axes.Depth.MaximumOffset = 1;
            this.graph.Axes.Depth.Minimum = 0D;
            this.graph.Axes.Depth.MinimumOffset = 1;
            this.graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.MinorTicks.Length = 1;
            this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Depth.RelativePosition = 1D;
            this.graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.Ticks.Length = 3;
            // 
            // graph.Axes.Depth.Title
            // 
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            // 
            // graph.Axes.DepthTop.Labels
            // 
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Labels.Font.Size = 9;
            this.graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Labels.Separation = 1;
            this.graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graph.Axes.DepthTop.Maximum = 100D;
            this.graph.Axes.DepthTop.MaximumOffset = 1;
            this.graph.Axes.DepthTop.Minimum = 0D;
            this.graph.Axes.DepthTop.MinimumOffset = 1;
            this.graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.MinorTicks.Length = 1;
            this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.Ticks.Length = 3;
            // 
            // graph.Axes.DepthTop.Title
            // 
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            // 
            // graph.Axes.Left.Labels
            // 
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Labels.Font.Size = 9;
            this.graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Labels.Separation = 1;
            this.graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Left.Maximum = 100D;
            this.graph.Axes.Left.MaximumOffset = 1;
            this.graph.Axes.Left.Minimum = 0D;
            this.graph.Axes.Left.MinimumOffset = 1;
            this.graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.MinorTicks.Length = 1;
            this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.Ticks.Length = 3;
            // 
            // graph.Axes.Left.Title
            // 
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            // 
            // graph.Axes.Right.Labels
            // 
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Labels.Font.Size = 9;
            this.graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Labels.Separation = 1;
            this.graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Right.Maximum = 100D;
            this.graph.Axes.Right.MaximumOffset = 1;
            this.graph.Axes.Right.Minimum = 0D;
            this.graph.Axes.Right.MinimumOffset = 1;
            this.graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.MinorTicks.Length = 1;
            this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Right.RelativePosition = 1D;
            this.graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.Ticks.Length = 3;
            // 
            // graph.Axes.Right.Title
            // 
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Title.Font.Size = 9;
            this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Visible = false;
            this.graph.Axes.Top.Automatic = false;
            this.graph.Axes.Top.AutomaticMaximum = false;
            this.graph.Axes.Top.AutomaticMinimum = false;
            this.graph.Axes.Top.AxisPen.Width = 1;
            // 
            // graph.Axes.Top.Labels
            // 
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Labels.Font.Size = 9;
            this.graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Labels.Separation = 1;
            this.graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Top.Maximum = 100D;
            this.graph.Axes.Top.MaximumOffset = 1;
            this.graph.Axes.Top.Minimum = 0D;
            this.graph.Axes.Top.MinimumOffset = 1;
            this.graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.MinorTicks.Length = 1;
            this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Top.RelativePosition = 1D;
            this.graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.Ticks.Length = 3;
            // 
            // graph.Axes.Top.Title
            // 
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Title.Font.Size = 9;
            this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Visible = false;
            this.graph.BackColor = System.Drawing.Color.Transparent;
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.DoubleBuffer;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // graph.Footer
            // 
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            // 
            // graph.Header
            // 
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            // 
            // graph.Legend
            // 
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            // 
            // graph.Legend.Title
            // 
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 60);
            this.graph.Name = "graph";
            // 
            // graph.Panel
            // 
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.graph.Panel.Brush.Gradient.Visible = false;
            this.graph.Panel.MarginBottom = 6D;
            this.graph.Panel.MarginLeft = 6D;
            this.graph.Panel.MarginRight = 6D;
            this.graph.Panel.MarginTop = 12D;
            this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph.Panel.Transparent = true;
            this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.graph.ShowPosLabel = false;
            this.graph.Size = new System.Drawing.Size(1024, 777);
            // 
            // graph.SubFooter
            // 
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            // 
            // graph.SubHeader
            // 
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.TabIndex = 1;
            // 
            // graph.Walls
            // 
            // 
            // graph.Walls.Back
            // 
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            // 
            // graph.Walls.Bottom
            // 
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            // 
            // graph.Walls.Left
            // 
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            // 
            // graph.Walls.Right
            // 
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graph.WheelZoomAllow = null;
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // lpTargetMc
            // 
            this.lpTargetMc.Controls.Add(this.lblTargetMcName);
            this.lpTargetMc.Controls.Add(this.panel1);
            this.lpTargetMc.Controls.Add(this.label3);
            this.lpTargetMc.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpTargetMc.Header.FontSize = 0F;
            this.lpTargetMc.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpTargetMc.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpTargetMc.Header.Text = "";
            this.lpTargetMc.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpTargetMc.Header.Visible = false;
            this.lpTargetMc.Header.Width = 150;
            this.lpTargetMc.Location = new System.Drawing.Point(0, 35);
            this.lpTargetMc.Name = "lpTargetMc";
            this.lpTargetMc.Size = new System.Drawing.Size(1024, 25);
            this.lpTargetMc.TabIndex = 6;
            this.lpTargetMc.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpTargetMc.UnderlineVisible = false;
            // 
            // lblTargetMcName
            // 
            this.lblTargetMcName.AutoSize = true;
            this.lblTargetMcName.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpTargetMc.SetHorizontalDock(this.lblTargetMcName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblTargetMcName.Location = new System.Drawing.Point(81, 6);
            this.lblTargetMcName.Name = "lblTargetMcName";
            this.lblTargetMcName.Size = new System.Drawing.Size(28, 13);
            this.lblTargetMcName.TabIndex = 3;
            this.lblTargetMcName.Text = "***";
            this.lpTargetMc.SetVerticalDock(this.lblTargetMcName, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // panel1
            // 
            this.lpTargetMc.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(71, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 25);
            this.panel1.TabIndex = 2;
            this.lpTargetMc.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpTargetMc.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 6);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(71, 13);
            this.label3.TabIndex = 1;
            this.label3.Text = "||表示設備||";
            this.lpTargetMc.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // ResultsGraphCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.graph);
            this.Controls.Add(this.lpTargetMc);
            this.Controls.Add(this.lpPnl);
            this.Name = "ResultsGraphCtrl";
            this.Size = new System.Drawing.Size(1024, 837);
            this.lpPnl.ResumeLayout(false);
            this.lpPnl.PerformLayout();
            this.pnlTargetMc.ResumeLayout(false);
            this.lpTargetMc.ResumeLayout(false);
            this.lpTargetMc.PerformLayout();
            this.ResumeLayout(false);




        }

        #endregion

        private Ralvero.Common.UI.LinerPanel lpPnl;
        private Ralvero.Common.UI.TChartEx graph;
        private Ralvero.Common.UI.BoolBox bolTargetMcAll;
        private Label label2;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private ComboBox cboMonth;
        private Label label1;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel lpTargetMc;
        private Label lblTargetMcName;
        private Panel panel1;
        private Label label3;
        private Panel pnlTargetMc;
        private KmButton btnNextMc;
        private Label lblMcName;
        private KmButton btnPrevMc;
    }
}
