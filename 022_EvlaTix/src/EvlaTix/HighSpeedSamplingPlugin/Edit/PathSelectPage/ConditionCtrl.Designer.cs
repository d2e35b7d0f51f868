namespace EvlaTix.HighSpeedSamplingPlugin.Edit.PathSelectPage
{
  partial class ConditionCtrl
  {
    /// <summary>
    /// 必要なデザイナー変数です。
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    /// 使用されているリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConditionCtrl));
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.graph = new EvlaTix.KMLib.CutResults.CutGraph();
            this.kmSplitter = new EvlaTix.KMLib.Controls.KmSplitter();
            this.panel5 = new System.Windows.Forms.Panel();
            this.ctrlPrg = new EvlaTix.KMLib.Controls.PrgCodeViewCtrl();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlDet = new System.Windows.Forms.Panel();
            this.pnlDetInner = new System.Windows.Forms.Panel();
            this.pnlDetConfigMain = new System.Windows.Forms.Panel();
            this.pnlDetConfigInner = new System.Windows.Forms.Panel();
            this.pnlPrgDetBase = new System.Windows.Forms.Panel();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.lpLimitDet = new Ralvero.Common.UI.LinerPanel();
            this.label6 = new System.Windows.Forms.Label();
            this.lpPuOutEndTime = new Ralvero.Common.UI.LinerPanel();
            this.numPgOutEndTime = new Ralvero.Common.UI.NumericBox();
            this.panel14 = new System.Windows.Forms.Panel();
            this.label5 = new System.Windows.Forms.Label();
            this.panel13 = new System.Windows.Forms.Panel();
            this.lpNonTargetIsEnd = new Ralvero.Common.UI.LinerPanel();
            this.chkNonTargetIsEnd = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panel15 = new System.Windows.Forms.Panel();
            this.panel10 = new System.Windows.Forms.Panel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.rboPgOutEnd = new System.Windows.Forms.RadioButton();
            this.panel11 = new System.Windows.Forms.Panel();
            this.lpTimeEndValue = new Ralvero.Common.UI.LinerPanel();
            this.numTimeEndValue = new Ralvero.Common.UI.NumericBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.label7 = new System.Windows.Forms.Label();
            this.panel9 = new System.Windows.Forms.Panel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.rboTimeEnd = new System.Windows.Forms.RadioButton();
            this.panel8 = new System.Windows.Forms.Panel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.bolStartIsBeforeFirst = new Ralvero.Common.UI.BoolBox();
            this.panel16 = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.bolDetConfigEnabled = new Ralvero.Common.UI.BoolBox();
            this.panel7 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnRefrectCurSetting = new EvlaTix.KMLib.Controls.KmButton();
            this.panel6 = new System.Windows.Forms.Panel();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.btnToWindow = new EvlaTix.KMLib.Controls.KmButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel1.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel5.SuspendLayout();
            this.pnlDet.SuspendLayout();
            this.pnlDetInner.SuspendLayout();
            this.pnlDetConfigMain.SuspendLayout();
            this.pnlDetConfigInner.SuspendLayout();
            this.lpLimitDet.SuspendLayout();
            this.lpPuOutEndTime.SuspendLayout();
            this.lpNonTargetIsEnd.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.lpTimeEndValue.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.linerPanel12.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel6.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.kmSplitter1);
            this.panel1.Controls.Add(this.pnlDet);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1039, 715);
            this.panel1.TabIndex = 0;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.panel4);
            this.panel3.Controls.Add(this.kmSplitter);
            this.panel3.Controls.Add(this.panel5);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(730, 715);
            this.panel3.TabIndex = 2;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.graph);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(730, 294);
            this.panel4.TabIndex = 1;
            // 
            // graph
            // 
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.EnableErrGraph = false;
            this.graph.EnableTimeChartGraph = true;
            this.graph.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.graph.GraphConfigEnabled = true;
            this.graph.GraphLengthUnit = GalleVio.Enums.LengthUnitType.M;
            this.graph.IsMultiEqualize = false;
            this.graph.Location = new System.Drawing.Point(0, 0);
            this.graph.MaxLineEnabled = true;
            this.graph.MaxValue = 0D;
            this.graph.Name = "graph";
            this.graph.SeriesSettingConfigButtonVisible = true;
            this.graph.Size = new System.Drawing.Size(730, 294);
            this.graph.TabIndex = 0;
            this.graph.ToolNo = -1;
            this.graph.GraphClick += new System.EventHandler<EvlaTix.KMLib.CutResults.DateTimeEventArg>(this.graph_GraphClick);
            // 
            // kmSplitter
            // 
            this.kmSplitter.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter.CanExpand = false;
            this.kmSplitter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.kmSplitter.Location = new System.Drawing.Point(0, 294);
            this.kmSplitter.MinSize = 0;
            this.kmSplitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter.Name = "kmSplitter";
            this.kmSplitter.Size = new System.Drawing.Size(730, 10);
            this.kmSplitter.TabIndex = 0;
            this.kmSplitter.TabStop = false;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.ctrlPrg);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel5.Location = new System.Drawing.Point(0, 304);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(730, 411);
            this.panel5.TabIndex = 2;
            // 
            // ctrlPrg
            // 
            this.ctrlPrg.CodeSelectEnabled = true;
            this.ctrlPrg.DisableOffsetRangeSelect = true;
            this.ctrlPrg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlPrg.EnableMultiSelect = false;
            this.ctrlPrg.EnableSkipSelect = false;
            this.ctrlPrg.GetSpanVisibleFunc = null;
            this.ctrlPrg.Location = new System.Drawing.Point(0, 0);
            this.ctrlPrg.Name = "ctrlPrg";
            this.ctrlPrg.PgComboEnabled = true;
            this.ctrlPrg.SelectionChangedDisable = false;
            this.ctrlPrg.SeparatorColor = System.Drawing.SystemColors.Control;
            this.ctrlPrg.SeparatorWidth = 3;
            this.ctrlPrg.Size = new System.Drawing.Size(730, 411);
            this.ctrlPrg.TabIndex = 0;
            this.ctrlPrg.SelectionChange += new System.EventHandler(this.ctrlPrg_SelectionChange);
            this.ctrlPrg.HighLightChange += new System.EventHandler(this.ctrlPrg_HighLightChange);
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = false;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Right;
            this.kmSplitter1.Location = new System.Drawing.Point(730, 0);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(10, 715);
            this.kmSplitter1.TabIndex = 0;
            this.kmSplitter1.TabStop = false;
            // 
            // pnlDet
            // 
            this.pnlDet.Controls.Add(this.pnlDetInner);
            this.pnlDet.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlDet.Location = new System.Drawing.Point(740, 0);
            this.pnlDet.Name = "pnlDet";
            this.pnlDet.Size = new System.Drawing.Size(299, 715);
            this.pnlDet.TabIndex = 1;
            // 
            // pnlDetInner
            // 
            this.pnlDetInner.Controls.Add(this.pnlDetConfigMain);
            this.pnlDetInner.Controls.Add(this.panel6);
            this.pnlDetInner.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlDetInner.Location = new System.Drawing.Point(0, 0);
            this.pnlDetInner.Name = "pnlDetInner";
            this.pnlDetInner.Size = new System.Drawing.Size(299, 715);
            this.pnlDetInner.TabIndex = 1;
            // 
            // pnlDetConfigMain
            // 
            this.pnlDetConfigMain.AutoScroll = true;
            this.pnlDetConfigMain.Controls.Add(this.pnlDetConfigInner);
            this.pnlDetConfigMain.Controls.Add(this.linerPanel3);
            this.pnlDetConfigMain.Controls.Add(this.linerPanel2);
            this.pnlDetConfigMain.Controls.Add(this.linerPanel1);
            this.pnlDetConfigMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlDetConfigMain.Location = new System.Drawing.Point(0, 30);
            this.pnlDetConfigMain.Name = "pnlDetConfigMain";
            this.pnlDetConfigMain.Size = new System.Drawing.Size(299, 685);
            this.pnlDetConfigMain.TabIndex = 1;
            // 
            // pnlDetConfigInner
            // 
            this.pnlDetConfigInner.AutoSize = true;
            this.pnlDetConfigInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlDetConfigInner.Controls.Add(this.pnlPrgDetBase);
            this.pnlDetConfigInner.Controls.Add(this.caption2);
            this.pnlDetConfigInner.Controls.Add(this.lpLimitDet);
            this.pnlDetConfigInner.Controls.Add(this.lpPuOutEndTime);
            this.pnlDetConfigInner.Controls.Add(this.lpNonTargetIsEnd);
            this.pnlDetConfigInner.Controls.Add(this.linerPanel8);
            this.pnlDetConfigInner.Controls.Add(this.lpTimeEndValue);
            this.pnlDetConfigInner.Controls.Add(this.linerPanel5);
            this.pnlDetConfigInner.Controls.Add(this.linerPanel7);
            this.pnlDetConfigInner.Controls.Add(this.linerPanel12);
            this.pnlDetConfigInner.Controls.Add(this.linerPanel4);
            this.pnlDetConfigInner.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDetConfigInner.Location = new System.Drawing.Point(0, 80);
            this.pnlDetConfigInner.Name = "pnlDetConfigInner";
            this.pnlDetConfigInner.Size = new System.Drawing.Size(299, 310);
            this.pnlDetConfigInner.TabIndex = 6;
            // 
            // pnlPrgDetBase
            // 
            this.pnlPrgDetBase.AutoSize = true;
            this.pnlPrgDetBase.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlPrgDetBase.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPrgDetBase.Location = new System.Drawing.Point(0, 310);
            this.pnlPrgDetBase.Name = "pnlPrgDetBase";
            this.pnlPrgDetBase.Size = new System.Drawing.Size(299, 0);
            this.pnlPrgDetBase.TabIndex = 11;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 285);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(299, 25);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Blue;
            this.caption2.TabIndex = 12;
            this.caption2.TabStop = false;
            this.caption2.Text = "||取得対象プログラム||";
            // 
            // lpLimitDet
            // 
            this.lpLimitDet.Controls.Add(this.label6);
            this.lpLimitDet.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpLimitDet.Header.FontSize = 0F;
            this.lpLimitDet.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpLimitDet.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpLimitDet.Header.Text = "";
            this.lpLimitDet.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpLimitDet.Header.Visible = false;
            this.lpLimitDet.Header.Width = 150;
            this.lpLimitDet.Location = new System.Drawing.Point(0, 265);
            this.lpLimitDet.Name = "lpLimitDet";
            this.lpLimitDet.Size = new System.Drawing.Size(299, 20);
            this.lpLimitDet.TabIndex = 10;
            this.lpLimitDet.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpLimitDet.UnderlineVisible = false;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpLimitDet.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(312, 12);
            this.label6.TabIndex = 0;
            this.label6.Text = "||*対象設定はプログラム位置の場合は最大測定時間になります||";
            this.lpLimitDet.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lpPuOutEndTime
            // 
            this.lpPuOutEndTime.Controls.Add(this.numPgOutEndTime);
            this.lpPuOutEndTime.Controls.Add(this.panel14);
            this.lpPuOutEndTime.Controls.Add(this.label5);
            this.lpPuOutEndTime.Controls.Add(this.panel13);
            this.lpPuOutEndTime.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpPuOutEndTime.Header.FontSize = 0F;
            this.lpPuOutEndTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpPuOutEndTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpPuOutEndTime.Header.Text = "";
            this.lpPuOutEndTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpPuOutEndTime.Header.Visible = false;
            this.lpPuOutEndTime.Header.Width = 150;
            this.lpPuOutEndTime.Location = new System.Drawing.Point(0, 235);
            this.lpPuOutEndTime.Name = "lpPuOutEndTime";
            this.lpPuOutEndTime.Size = new System.Drawing.Size(299, 30);
            this.lpPuOutEndTime.TabIndex = 9;
            this.lpPuOutEndTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpPuOutEndTime.UnderlineVisible = false;
            // 
            // numPgOutEndTime
            // 
            this.numPgOutEndTime.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.lpPuOutEndTime.SetHorizontalDock(this.numPgOutEndTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numPgOutEndTime.Location = new System.Drawing.Point(140, 4);
            this.numPgOutEndTime.Name = "numPgOutEndTime";
            this.numPgOutEndTime.Size = new System.Drawing.Size(50, 23);
            this.numPgOutEndTime.TabIndex = 5;
            this.numPgOutEndTime.Text = "0";
            this.numPgOutEndTime.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.lpPuOutEndTime.SetVerticalDock(this.numPgOutEndTime, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numPgOutEndTime.Validated += new System.EventHandler(this.ctrl_Changed);
            // 
            // panel14
            // 
            this.lpPuOutEndTime.SetHorizontalDock(this.panel14, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel14.Location = new System.Drawing.Point(130, 0);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(10, 30);
            this.panel14.TabIndex = 4;
            this.lpPuOutEndTime.SetVerticalDock(this.panel14, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.lpPuOutEndTime.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(10, 7);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(120, 16);
            this.label5.TabIndex = 3;
            this.label5.Text = "||測定時間[sec]||";
            this.lpPuOutEndTime.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // panel13
            // 
            this.lpPuOutEndTime.SetHorizontalDock(this.panel13, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel13.Location = new System.Drawing.Point(0, 0);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(10, 30);
            this.panel13.TabIndex = 2;
            this.lpPuOutEndTime.SetVerticalDock(this.panel13, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lpNonTargetIsEnd
            // 
            this.lpNonTargetIsEnd.Controls.Add(this.chkNonTargetIsEnd);
            this.lpNonTargetIsEnd.Controls.Add(this.panel15);
            this.lpNonTargetIsEnd.Controls.Add(this.panel10);
            this.lpNonTargetIsEnd.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpNonTargetIsEnd.Header.FontSize = 0F;
            this.lpNonTargetIsEnd.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpNonTargetIsEnd.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpNonTargetIsEnd.Header.Text = "";
            this.lpNonTargetIsEnd.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpNonTargetIsEnd.Header.Visible = false;
            this.lpNonTargetIsEnd.Header.Width = 150;
            this.lpNonTargetIsEnd.Location = new System.Drawing.Point(0, 210);
            this.lpNonTargetIsEnd.Name = "lpNonTargetIsEnd";
            this.lpNonTargetIsEnd.Size = new System.Drawing.Size(299, 25);
            this.lpNonTargetIsEnd.TabIndex = 13;
            this.lpNonTargetIsEnd.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpNonTargetIsEnd.UnderlineVisible = false;
            // 
            // chkNonTargetIsEnd
            // 
            this.chkNonTargetIsEnd.AutoSize = true;
            this.chkNonTargetIsEnd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkNonTargetIsEnd.BackgroundImage")));
            this.chkNonTargetIsEnd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkNonTargetIsEnd.FillColor = System.Drawing.Color.Transparent;
            this.chkNonTargetIsEnd.FillColor2 = System.Drawing.Color.Transparent;
            this.lpNonTargetIsEnd.SetHorizontalDock(this.chkNonTargetIsEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkNonTargetIsEnd.Location = new System.Drawing.Point(20, 0);
            this.chkNonTargetIsEnd.Name = "chkNonTargetIsEnd";
            this.chkNonTargetIsEnd.PressColorRate = 80;
            this.chkNonTargetIsEnd.Size = new System.Drawing.Size(195, 25);
            this.chkNonTargetIsEnd.Style = Ralvero.Common.UI.ButtonStyle.White;
            this.chkNonTargetIsEnd.TabIndex = 3;
            this.chkNonTargetIsEnd.Text = "||対象外プログラムで終了||";
            this.chkNonTargetIsEnd.UseVisualStyleBackColor = true;
            this.lpNonTargetIsEnd.SetVerticalDock(this.chkNonTargetIsEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkNonTargetIsEnd.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // panel15
            // 
            this.lpNonTargetIsEnd.SetHorizontalDock(this.panel15, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel15.Location = new System.Drawing.Point(10, 0);
            this.panel15.Name = "panel15";
            this.panel15.Size = new System.Drawing.Size(10, 25);
            this.panel15.TabIndex = 4;
            this.lpNonTargetIsEnd.SetVerticalDock(this.panel15, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel10
            // 
            this.lpNonTargetIsEnd.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(0, 0);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(10, 25);
            this.panel10.TabIndex = 2;
            this.lpNonTargetIsEnd.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.rboPgOutEnd);
            this.linerPanel8.Controls.Add(this.panel11);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 185);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(299, 25);
            this.linerPanel8.TabIndex = 17;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // rboPgOutEnd
            // 
            this.rboPgOutEnd.AutoSize = true;
            this.linerPanel8.SetHorizontalDock(this.rboPgOutEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.rboPgOutEnd.Location = new System.Drawing.Point(10, 0);
            this.rboPgOutEnd.Name = "rboPgOutEnd";
            this.rboPgOutEnd.Size = new System.Drawing.Size(41, 25);
            this.rboPgOutEnd.TabIndex = 3;
            this.rboPgOutEnd.TabStop = true;
            this.rboPgOutEnd.Text = "**";
            this.rboPgOutEnd.UseVisualStyleBackColor = true;
            this.linerPanel8.SetVerticalDock(this.rboPgOutEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.rboPgOutEnd.CheckedChanged += new System.EventHandler(this.rboEndTypeChange);
            // 
            // panel11
            // 
            this.linerPanel8.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel11.Location = new System.Drawing.Point(0, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(10, 25);
            this.panel11.TabIndex = 2;
            this.linerPanel8.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lpTimeEndValue
            // 
            this.lpTimeEndValue.Controls.Add(this.numTimeEndValue);
            this.lpTimeEndValue.Controls.Add(this.panel2);
            this.lpTimeEndValue.Controls.Add(this.label7);
            this.lpTimeEndValue.Controls.Add(this.panel9);
            this.lpTimeEndValue.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpTimeEndValue.Header.FontSize = 0F;
            this.lpTimeEndValue.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpTimeEndValue.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpTimeEndValue.Header.Text = "";
            this.lpTimeEndValue.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpTimeEndValue.Header.Visible = false;
            this.lpTimeEndValue.Header.Width = 150;
            this.lpTimeEndValue.Location = new System.Drawing.Point(0, 155);
            this.lpTimeEndValue.Name = "lpTimeEndValue";
            this.lpTimeEndValue.Size = new System.Drawing.Size(299, 30);
            this.lpTimeEndValue.TabIndex = 16;
            this.lpTimeEndValue.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpTimeEndValue.UnderlineVisible = false;
            // 
            // numTimeEndValue
            // 
            this.numTimeEndValue.CanInputText = true;
            this.lpTimeEndValue.SetHorizontalDock(this.numTimeEndValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numTimeEndValue.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numTimeEndValue.Location = new System.Drawing.Point(140, 4);
            this.numTimeEndValue.Name = "numTimeEndValue";
            this.numTimeEndValue.Size = new System.Drawing.Size(50, 23);
            this.numTimeEndValue.TabIndex = 5;
            this.numTimeEndValue.Text = "0";
            this.numTimeEndValue.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.lpTimeEndValue.SetVerticalDock(this.numTimeEndValue, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numTimeEndValue.Validated += new System.EventHandler(this.ctrl_Changed);
            // 
            // panel2
            // 
            this.lpTimeEndValue.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(130, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 30);
            this.panel2.TabIndex = 4;
            this.lpTimeEndValue.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.lpTimeEndValue.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(10, 7);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(120, 16);
            this.label7.TabIndex = 3;
            this.label7.Text = "||測定時間[sec]||";
            this.lpTimeEndValue.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // panel9
            // 
            this.lpTimeEndValue.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(0, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(10, 30);
            this.panel9.TabIndex = 2;
            this.lpTimeEndValue.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.rboTimeEnd);
            this.linerPanel5.Controls.Add(this.panel8);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 130);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(299, 25);
            this.linerPanel5.TabIndex = 15;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // rboTimeEnd
            // 
            this.rboTimeEnd.AutoSize = true;
            this.linerPanel5.SetHorizontalDock(this.rboTimeEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.rboTimeEnd.Location = new System.Drawing.Point(10, 0);
            this.rboTimeEnd.Name = "rboTimeEnd";
            this.rboTimeEnd.Size = new System.Drawing.Size(41, 25);
            this.rboTimeEnd.TabIndex = 3;
            this.rboTimeEnd.TabStop = true;
            this.rboTimeEnd.Text = "**";
            this.rboTimeEnd.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.rboTimeEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.rboTimeEnd.CheckedChanged += new System.EventHandler(this.rboEndTypeChange);
            // 
            // panel8
            // 
            this.linerPanel5.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(0, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(10, 25);
            this.panel8.TabIndex = 2;
            this.linerPanel5.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.label4);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 95);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(299, 35);
            this.linerPanel7.TabIndex = 6;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.linerPanel7.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 9);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(87, 16);
            this.label4.TabIndex = 0;
            this.label4.Text = "||終了条件||";
            this.linerPanel7.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel12
            // 
            this.linerPanel12.Controls.Add(this.bolStartIsBeforeFirst);
            this.linerPanel12.Controls.Add(this.panel16);
            this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel12.Location = new System.Drawing.Point(0, 35);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(299, 60);
            this.linerPanel12.TabIndex = 14;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
            // 
            // bolStartIsBeforeFirst
            // 
            this.bolStartIsBeforeFirst.FalseText = "||対象プログラム範囲内||";
            this.linerPanel12.SetHorizontalDock(this.bolStartIsBeforeFirst, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.bolStartIsBeforeFirst.IsVertical = true;
            this.bolStartIsBeforeFirst.Location = new System.Drawing.Point(10, 0);
            this.bolStartIsBeforeFirst.Name = "bolStartIsBeforeFirst";
            this.bolStartIsBeforeFirst.ReversArrange = false;
            this.bolStartIsBeforeFirst.Size = new System.Drawing.Size(289, 60);
            this.bolStartIsBeforeFirst.Style = Ralvero.Common.UI.BoolBoxStyle.Transparent;
            this.bolStartIsBeforeFirst.TabIndex = 3;
            this.bolStartIsBeforeFirst.TrueText = "||対象行直前||";
            this.bolStartIsBeforeFirst.Value = true;
            this.linerPanel12.SetVerticalDock(this.bolStartIsBeforeFirst, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.bolStartIsBeforeFirst.ValueChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // panel16
            // 
            this.linerPanel12.SetHorizontalDock(this.panel16, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel16.Location = new System.Drawing.Point(0, 0);
            this.panel16.Name = "panel16";
            this.panel16.Size = new System.Drawing.Size(10, 60);
            this.panel16.TabIndex = 2;
            this.linerPanel12.SetVerticalDock(this.panel16, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label3);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(299, 35);
            this.linerPanel4.TabIndex = 3;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 9);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(87, 16);
            this.label3.TabIndex = 0;
            this.label3.Text = "||開始条件||";
            this.linerPanel4.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.bolDetConfigEnabled);
            this.linerPanel3.Controls.Add(this.panel7);
            this.linerPanel3.Controls.Add(this.label2);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 50);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(299, 30);
            this.linerPanel3.TabIndex = 2;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // bolDetConfigEnabled
            // 
            this.bolDetConfigEnabled.FalseText = "||無効||";
            this.linerPanel3.SetHorizontalDock(this.bolDetConfigEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolDetConfigEnabled.IsVertical = false;
            this.bolDetConfigEnabled.Location = new System.Drawing.Point(65, 0);
            this.bolDetConfigEnabled.Name = "bolDetConfigEnabled";
            this.bolDetConfigEnabled.ReversArrange = false;
            this.bolDetConfigEnabled.Size = new System.Drawing.Size(183, 30);
            this.bolDetConfigEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.White;
            this.bolDetConfigEnabled.TabIndex = 1;
            this.bolDetConfigEnabled.TrueText = "||有効||";
            this.bolDetConfigEnabled.Value = true;
            this.linerPanel3.SetVerticalDock(this.bolDetConfigEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.bolDetConfigEnabled.ValueChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // panel7
            // 
            this.linerPanel3.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(55, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(10, 30);
            this.panel7.TabIndex = 2;
            this.linerPanel3.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 7);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(55, 16);
            this.label2.TabIndex = 0;
            this.label2.Text = "||詳細||";
            this.linerPanel3.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 30);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(299, 20);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(284, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "||*パス選択後詳細設定を行う場合は反映を押してください||";
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnRefrectCurSetting);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(299, 30);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnRefrectCurSetting
            // 
            this.btnRefrectCurSetting.AutoSize = true;
            this.btnRefrectCurSetting.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnRefrectCurSetting.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefrectCurSetting.BackgroundImage")));
            this.btnRefrectCurSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefrectCurSetting.BackgroundSize = 0;
            this.btnRefrectCurSetting.DisabledImage = null;
            this.btnRefrectCurSetting.EnabledImage = null;
            this.btnRefrectCurSetting.FillColor = System.Drawing.Color.Transparent;
            this.btnRefrectCurSetting.FillColor2 = System.Drawing.Color.Transparent;
            this.btnRefrectCurSetting.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnRefrectCurSetting, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnRefrectCurSetting.Location = new System.Drawing.Point(0, 3);
            this.btnRefrectCurSetting.Name = "btnRefrectCurSetting";
            this.btnRefrectCurSetting.Size = new System.Drawing.Size(127, 25);
            this.btnRefrectCurSetting.Style = Ralvero.Common.UI.ButtonStyle.White;
            this.btnRefrectCurSetting.TabIndex = 0;
            this.btnRefrectCurSetting.Text = "||パス選択を反映||";
            this.btnRefrectCurSetting.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnRefrectCurSetting, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnRefrectCurSetting.Click += new System.EventHandler(this.btnReflectedCurSetting_Click);
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.caption1);
            this.panel6.Controls.Add(this.btnToWindow);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(299, 30);
            this.panel6.TabIndex = 2;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(269, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Orange;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||測定詳細設定||";
            // 
            // btnToWindow
            // 
            this.btnToWindow.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToWindow.BackgroundImage")));
            this.btnToWindow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnToWindow.BackgroundSize = 0;
            this.btnToWindow.DisabledImage = null;
            this.btnToWindow.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnToWindow.EnabledImage = null;
            this.btnToWindow.FillColor = System.Drawing.Color.Transparent;
            this.btnToWindow.FillColor2 = System.Drawing.Color.Transparent;
            this.btnToWindow.Image = global::EvlaTix.HighSpeedSamplingPlugin.Properties.Resources.Window;
            this.btnToWindow.Location = new System.Drawing.Point(269, 0);
            this.btnToWindow.Name = "btnToWindow";
            this.btnToWindow.Size = new System.Drawing.Size(30, 30);
            this.btnToWindow.Style = Ralvero.Common.UI.ButtonStyle.White;
            this.btnToWindow.TabIndex = 1;
            this.btnToWindow.UseVisualStyleBackColor = true;
            this.btnToWindow.Click += new System.EventHandler(this.btnToWindow_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // ConditionCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "ConditionCtrl";
            this.Size = new System.Drawing.Size(1039, 715);
            this.Load += new System.EventHandler(this.ConditionCtrl_Load);
            this.VisibleChanged += new System.EventHandler(this.ConditionCtrl_VisibleChanged);
            this.panel1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.pnlDet.ResumeLayout(false);
            this.pnlDetInner.ResumeLayout(false);
            this.pnlDetConfigMain.ResumeLayout(false);
            this.pnlDetConfigMain.PerformLayout();
            this.pnlDetConfigInner.ResumeLayout(false);
            this.pnlDetConfigInner.PerformLayout();
            this.lpLimitDet.ResumeLayout(false);
            this.lpLimitDet.PerformLayout();
            this.lpPuOutEndTime.ResumeLayout(false);
            this.lpPuOutEndTime.PerformLayout();
            this.lpNonTargetIsEnd.ResumeLayout(false);
            this.lpNonTargetIsEnd.PerformLayout();
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel8.PerformLayout();
            this.lpTimeEndValue.ResumeLayout(false);
            this.lpTimeEndValue.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel7.PerformLayout();
            this.linerPanel12.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.ResumeLayout(false);

    }

    #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
        private KMLib.CutResults.CutGraph graph;
        private KMLib.Controls.KmSplitter kmSplitter;
        private System.Windows.Forms.Panel panel5;
        private KMLib.Controls.PrgCodeViewCtrl ctrlPrg;
        private KMLib.Controls.KmSplitter kmSplitter1;
        private System.Windows.Forms.Panel pnlDet;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Panel pnlDetInner;
        private System.Windows.Forms.Panel pnlDetConfigMain;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.KmButton btnRefrectCurSetting;
        private System.Windows.Forms.Panel panel6;
        private KMLib.Controls.KmButton btnToWindow;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.BoolBox bolDetConfigEnabled;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Panel pnlDetConfigInner;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel lpPuOutEndTime;
        private System.Windows.Forms.Panel panel13;
        private Ralvero.Common.UI.NumericBox numPgOutEndTime;
        private System.Windows.Forms.Panel panel14;
        private System.Windows.Forms.Label label5;
        private Ralvero.Common.UI.LinerPanel lpLimitDet;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Panel pnlPrgDetBase;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.LinerPanel lpNonTargetIsEnd;
        private KMLib.Controls.KmCheckBox chkNonTargetIsEnd;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.Panel panel15;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Panel panel8;
        private Ralvero.Common.UI.LinerPanel linerPanel12;
        private Ralvero.Common.UI.BoolBox bolStartIsBeforeFirst;
        private System.Windows.Forms.Panel panel16;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private System.Windows.Forms.RadioButton rboPgOutEnd;
        private System.Windows.Forms.Panel panel11;
        private Ralvero.Common.UI.LinerPanel lpTimeEndValue;
        private Ralvero.Common.UI.NumericBox numTimeEndValue;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Panel panel9;
        private System.Windows.Forms.RadioButton rboTimeEnd;



    }
}
