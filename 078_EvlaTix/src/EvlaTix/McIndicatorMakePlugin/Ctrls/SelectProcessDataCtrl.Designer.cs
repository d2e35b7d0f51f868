namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    partial class SelectProcessDataCtrl
    {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Initメソッドで行った変更をコントロールへ反映する。（Configが変わると値が変わるもの。プルダウンリスト内容や、数値入力の規定値、表示可能状態）
        /// プルダウンで選択時など、表示の内容の変更がコントロールへ反映されるのに用いる。
        /// </summary>
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
        private KMLib.CutResults.CutGraph graph;
        private KMLib.Controls.KmSplitter kmSplitter2;
        private System.Windows.Forms.Panel panel5;
        private KMLib.Controls.PrgCodeViewCtrl ctrlPrg;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboTargetData;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.Caption caption2;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナで生成されたコード

        /// <summary> 
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel5 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.cboTargetData = new System.Windows.Forms.ComboBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.graph = new EvlaTix.KMLib.CutResults.CutGraph();
            this.kmSplitter2 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.ctrlPrg = new EvlaTix.KMLib.Controls.PrgCodeViewCtrl();
            this.panel5.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.ctrlPrg);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel5.Location = new System.Drawing.Point(0, 431);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(1065, 411);
            this.panel5.TabIndex = 2;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.graph);
            this.panel4.Controls.Add(this.caption2);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 124);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(1065, 297);
            this.panel4.TabIndex = 1;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Padding = new System.Windows.Forms.Padding(3);
            this.caption2.Size = new System.Drawing.Size(1065, 43);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Default;
            this.caption2.TabIndex = 4;
            this.caption2.TabStop = false;
            this.caption2.Text = "||対象プログラム行||";
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.panel4);
            this.panel3.Controls.Add(this.panel1);
            this.panel3.Controls.Add(this.kmSplitter2);
            this.panel3.Controls.Add(this.panel5);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1065, 842);
            this.panel3.TabIndex = 1;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Controls.Add(this.caption1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1065, 124);
            this.panel1.TabIndex = 4;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.cboTargetData);
            this.linerPanel1.Controls.Add(this.panel2);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 43);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(1065, 81);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // cboTargetData
            // 
            this.cboTargetData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTargetData.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cboTargetData.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboTargetData, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboTargetData.Location = new System.Drawing.Point(73, 27);
            this.cboTargetData.Name = "cboTargetData";
            this.cboTargetData.Size = new System.Drawing.Size(300, 27);
            this.cboTargetData.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.cboTargetData, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboTargetData.SelectedIndexChanged += new System.EventHandler(this.cboTargetData_SelectedIndexChanged);
            // 
            // panel2
            // 
            this.linerPanel1.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(3, 3);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(70, 75);
            this.panel2.TabIndex = 3;
            this.linerPanel1.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Head);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Padding = new System.Windows.Forms.Padding(3);
            this.caption1.Size = new System.Drawing.Size(1065, 43);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Default;
            this.caption1.TabIndex = 4;
            this.caption1.TabStop = false;
            this.caption1.Text = "||対象データ||";
            // 
            // graph
            // 
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.EnableErrGraph = false;
            this.graph.EnableTimeChartGraph = true;
            this.graph.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.graph.GraphConfigEnabled = false;
            this.graph.GraphLengthUnit = GalleVio.Enums.LengthUnitType.MicroMeter;
            this.graph.IsMultiEqualize = false;
            this.graph.Location = new System.Drawing.Point(0, 43);
            this.graph.MaxLineEnabled = true;
            this.graph.MaxValue = 0D;
            this.graph.Name = "graph";
            this.graph.SeriesSettingConfigButtonVisible = true;
            this.graph.Size = new System.Drawing.Size(1065, 254);
            this.graph.TabIndex = 0;
            this.graph.ToolNo = -1;
            this.graph.GraphClick += new System.EventHandler<EvlaTix.KMLib.CutResults.DateTimeEventArg>(this.graph_GraphClick);
            // 
            // kmSplitter2
            // 
            this.kmSplitter2.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter2.CanExpand = false;
            this.kmSplitter2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.kmSplitter2.Location = new System.Drawing.Point(0, 421);
            this.kmSplitter2.MinSize = 0;
            this.kmSplitter2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter2.Name = "kmSplitter2";
            this.kmSplitter2.Size = new System.Drawing.Size(1065, 10);
            this.kmSplitter2.TabIndex = 0;
            this.kmSplitter2.TabStop = false;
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
            this.ctrlPrg.Size = new System.Drawing.Size(1065, 411);
            this.ctrlPrg.TabIndex = 0;
            this.ctrlPrg.SelectionChange += new System.EventHandler(this.ctrlPrg_SelectionChange);
            this.ctrlPrg.HighLightChange += new System.EventHandler(this.ctrlPrg_HighLightChange);
            // 
            // SelectProcessDataCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel3);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "SelectProcessDataCtrl";
            this.Size = new System.Drawing.Size(1065, 842);
            this.Load += new System.EventHandler(this.SelectProcessDataCtrl_Load);
            this.panel5.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
