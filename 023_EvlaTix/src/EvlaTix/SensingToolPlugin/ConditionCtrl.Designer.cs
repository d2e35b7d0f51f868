using Ralvero.Common;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Controls;
using System.Drawing;
using System.Windows.Forms;
namespace EvlaTix.SensingToolPlugin
{

    partial class ConditionCtrl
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
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.graph = new KMLib.CutResults.CutGraph();
            this.kmSplitter = new KMLib.Controls.KmSplitter();
            this.panel5 = new System.Windows.Forms.Panel();
            this.ctrlPrg = new KMLib.Controls.PrgCodeViewCtrl();
            this.panel1.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel5.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel3);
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
            this.panel3.Size = new System.Drawing.Size(1039, 715);
            this.panel3.TabIndex = 2;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.graph);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(1039, 294);
            this.panel4.TabIndex = 1;
            // 
            // graph
            // 
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.EnableErrGraph = false;
            this.graph.EnableTimeChartGraph = true;
            this.graph.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.graph.GraphConfigEnabled = true;
            this.graph.GraphLengthUnit = GalleVio.Enums.LengthUnitType.Mm;
            this.graph.IsMultiEqualize = false;
            this.graph.Location = new System.Drawing.Point(0, 0);
            this.graph.MaxLineEnabled = true;
            this.graph.MaxValue = 0D;
            this.graph.Name = "graph";
            this.graph.SeriesSettingConfigButtonVisible = true;
            this.graph.Size = new System.Drawing.Size(1039, 294);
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
            this.kmSplitter.Size = new System.Drawing.Size(1039, 10);
            this.kmSplitter.TabIndex = 0;
            this.kmSplitter.TabStop = false;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.ctrlPrg);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel5.Location = new System.Drawing.Point(0, 304);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(1039, 411);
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
            this.ctrlPrg.Size = new System.Drawing.Size(1039, 411);
            this.ctrlPrg.TabIndex = 0;
            this.ctrlPrg.SelectionChange += new System.EventHandler(this.ctrlPrg_SelectionChange);
            this.ctrlPrg.HighLightChange += new System.EventHandler(this.ctrlPrg_HighLightChange);
            // 
            // ConditionCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "ConditionCtrl";
            this.Size = new System.Drawing.Size(1039, 715);
            this.Load += new System.EventHandler(this.ConditionCtrl_Load);
            this.panel1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
        private CutGraph graph;
        private KmSplitter kmSplitter;
        private System.Windows.Forms.Panel panel5;
        private PrgCodeViewCtrl ctrlPrg;
    }
}
