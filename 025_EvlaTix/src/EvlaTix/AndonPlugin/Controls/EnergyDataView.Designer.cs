using Common = Ralvero.Common;
using System.Windows.Forms;
using System.ComponentModel;

namespace EvlaTix.AndonPlugin.Controls
{
    internal partial class EnergyDataView : EvlaTix.AndonPlugin.Controls.AndonViewBase
    {
        private System.ComponentModel.IContainer components;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EnergyDataView));
            graph = new Ralvero.Common.UI.TChartEx();
            panel1 = new System.Windows.Forms.Panel();
            bolStackedGraph = new Ralvero.Common.UI.BoolBox();
            panel2 = new System.Windows.Forms.Panel();
            btnGraphSetting = new KMLib.Controls.KmButton();
            panel1.SuspendLayout();
            SuspendLayout();
            // 
            // graph
            // 
            graph.Aspect.View3D = false;
            graph.Axes.Bottom.Automatic = false;
            graph.Axes.Bottom.AutomaticMaximum = false;
            graph.Axes.Bottom.AutomaticMinimum = false;
            graph.Axes.Bottom.AxisPen.Width = 1;
            graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Bottom.Labels.Font.Size = 9;
            graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            graph.Axes.Bottom.Labels.Separation = 1;
            graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            graph.Axes.Bottom.Maximum = 0D;
            graph.Axes.Bottom.MaximumOffset = 1;
            graph.Axes.Bottom.Minimum = 0D;
            graph.Axes.Bottom.MinimumOffset = 1;
            graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            graph.Axes.Bottom.MinorTicks.Length = 1;
            graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            graph.Axes.Bottom.Ticks.Length = 3;
            graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Bottom.Title.Caption = "aaaaa";
            graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Bottom.Title.Font.Shadow.Brush.Color = System.Drawing.Color.FromArgb(104, 104, 104);
            graph.Axes.Bottom.Title.Font.Shadow.Width = -100;
            graph.Axes.Bottom.Title.Font.Size = 9;
            graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            graph.Axes.Bottom.Title.Lines = new string[]
            {
                                "aaaaa"
            };
            graph.Axes.Depth.Automatic = false;
            graph.Axes.Depth.AutomaticMaximum = false;
            graph.Axes.Depth.AutomaticMinimum = false;
            graph.Axes.Depth.AxisPen.Width = 1;
            graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Depth.Labels.Font.Size = 9;
            graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            graph.Axes.Depth.Labels.Separation = 1;
            graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            graph.Axes.Depth.LabelsAsSeriesTitles = true;
            graph.Axes.Depth.Maximum = 100D;
            graph.Axes.Depth.MaximumOffset = 1;
            graph.Axes.Depth.Minimum = 0D;
            graph.Axes.Depth.MinimumOffset = 1;
            graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            graph.Axes.Depth.MinorTicks.Length = 1;
            graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            graph.Axes.Depth.RelativePosition = 1D;
            graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            graph.Axes.Depth.Ticks.Length = 3;
            graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Depth.Title.Font.Size = 9;
            graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            graph.Axes.DepthTop.Automatic = false;
            graph.Axes.DepthTop.AutomaticMaximum = false;
            graph.Axes.DepthTop.AutomaticMinimum = false;
            graph.Axes.DepthTop.AxisPen.Width = 1;
            graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            graph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.DepthTop.Labels.Font.Size = 9;
            graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            graph.Axes.DepthTop.Labels.Separation = 1;
            graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            graph.Axes.DepthTop.Maximum = 100D;
            graph.Axes.DepthTop.MaximumOffset = 1;
            graph.Axes.DepthTop.Minimum = 0D;
            graph.Axes.DepthTop.MinimumOffset = 1;
            graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            graph.Axes.DepthTop.MinorTicks.Length = 1;
            graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            graph.Axes.DepthTop.Ticks.Length = 3;
            graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.DepthTop.Title.Font.Size = 9;
            graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            graph.Axes.Left.Automatic = false;
            graph.Axes.Left.AutomaticMaximum = false;
            graph.Axes.Left.AutomaticMinimum = false;
            graph.Axes.Left.AxisPen.Width = 1;
            graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Left.Labels.Font.Size = 9;
            graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            graph.Axes.Left.Labels.Separation = 1;
            graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            graph.Axes.Left.Maximum = 100D;
            graph.Axes.Left.MaximumOffset = 1;
            graph.Axes.Left.Minimum = 0D;
            graph.Axes.Left.MinimumOffset = 1;
            graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            graph.Axes.Left.MinorTicks.Length = 1;
            graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            graph.Axes.Left.Ticks.Length = 3;
            graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Left.Title.Font.Size = 9;
            graph.Axes.Left.Title.Font.SizeFloat = 9F;
            graph.Axes.Right.Automatic = false;
            graph.Axes.Right.AutomaticMaximum = false;
            graph.Axes.Right.AutomaticMinimum = false;
            graph.Axes.Right.AxisPen.Width = 1;
            graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Right.Labels.Font.Size = 9;
            graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            graph.Axes.Right.Labels.Separation = 1;
            graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            graph.Axes.Right.Maximum = 100D;
            graph.Axes.Right.MaximumOffset = 1;
            graph.Axes.Right.Minimum = 0D;
            graph.Axes.Right.MinimumOffset = 1;
            graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            graph.Axes.Right.MinorTicks.Length = 1;
            graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            graph.Axes.Right.RelativePosition = 1D;
            graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            graph.Axes.Right.Ticks.Length = 3;
            graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Right.Title.Font.Size = 9;
            graph.Axes.Right.Title.Font.SizeFloat = 9F;
            graph.Axes.Right.Visible = false;
            graph.Axes.Top.Automatic = false;
            graph.Axes.Top.AutomaticMaximum = false;
            graph.Axes.Top.AutomaticMinimum = false;
            graph.Axes.Top.AxisPen.Width = 1;
            graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Top.Labels.Font.Size = 9;
            graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            graph.Axes.Top.Labels.Separation = 1;
            graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            graph.Axes.Top.Maximum = 100D;
            graph.Axes.Top.MaximumOffset = 1;
            graph.Axes.Top.Minimum = 0D;
            graph.Axes.Top.MinimumOffset = 1;
            graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            graph.Axes.Top.MinorTicks.Length = 1;
            graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            graph.Axes.Top.RelativePosition = 1D;
            graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            graph.Axes.Top.Ticks.Length = 3;
            graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            graph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Axes.Top.Title.Font.Size = 9;
            graph.Axes.Top.Title.Font.SizeFloat = 9F;
            graph.Axes.Top.Visible = false;
            graph.BackColor = System.Drawing.Color.Transparent;
            graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            graph.CanMovePosLabelToHorizon = false;
            graph.Dock = System.Windows.Forms.DockStyle.Fill;
            graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            graph.Footer.Bevel.StringColorTwo = "FF808080";
            graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            graph.Header.Bevel.StringColorTwo = "FF808080";
            graph.Header.Bottom = 0;
            graph.Header.CustomPosition = true;
            graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Header.Left = 0;
            graph.Header.Lines = new string[0];
            graph.Header.Right = 0;
            graph.Header.Top = -38;
            graph.Header.Visible = false;
            graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            graph.Legend.Bevel.StringColorTwo = "FF808080";
            graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.Legend.Title.TextAlign = System.Drawing.StringAlignment.Center;
            graph.Legend.Visible = false;
            graph.Location = new System.Drawing.Point(0, 0);
            graph.Name = "graph";
            graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            graph.Panel.Bevel.StringColorTwo = "FF808080";
            graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            graph.Panel.Brush.Gradient.Visible = false;
            graph.Panel.MarginBottom = 81D;
            graph.Panel.MarginLeft = 6D;
            graph.Panel.MarginRight = 6D;
            graph.Panel.MarginTop = 12D;
            graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            graph.Panel.Transparent = true;
            graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.RightOut;
            graph.ShowPosLabel = true;
            graph.Size = new System.Drawing.Size(866, 463);
            graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            graph.TabIndex = 1;
            graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            graph.Walls.Back.Brush.Gradient.Visible = false;
            graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            graph.WheelZoomAllow = null;
            graph.Zoom.Allow = false;
            graph.Zoom.AnimatedSteps = 16;
            graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            graph.Zoom.Brush.Visible = false;
            graph.Zoom.History = true;
            graph.Zoom.MinPixels = 4;
            graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            graph.SizeChanged += graph_SizeChanged;
            // 
            // panel1
            // 
            panel1.Controls.Add(bolStackedGraph);
            panel1.Controls.Add(panel2);
            panel1.Controls.Add(btnGraphSetting);
            panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            panel1.Location = new System.Drawing.Point(0, 463);
            panel1.Name = "panel1";
            panel1.Padding = new System.Windows.Forms.Padding(2);
            panel1.Size = new System.Drawing.Size(866, 40);
            panel1.TabIndex = 15;
            // 
            // bolStackedGraph
            // 
            bolStackedGraph.Dock = System.Windows.Forms.DockStyle.Left;
            bolStackedGraph.FalseText = "||100％||";
            bolStackedGraph.IsVertical = false;
            bolStackedGraph.Location = new System.Drawing.Point(204, 2);
            bolStackedGraph.Name = "bolStackedGraph";
            bolStackedGraph.ReversArrange = false;
            bolStackedGraph.Size = new System.Drawing.Size(200, 36);
            bolStackedGraph.Style = Ralvero.Common.UI.BoolBoxStyle.Select;
            bolStackedGraph.TabIndex = 18;
            bolStackedGraph.TrueText = "||積上げ||";
            bolStackedGraph.Value = true;
            bolStackedGraph.ValueChanged += bolStackGraph_ValueChanged;
            // 
            // panel2
            // 
            panel2.Dock = System.Windows.Forms.DockStyle.Left;
            panel2.Location = new System.Drawing.Point(194, 2);
            panel2.Name = "panel2";
            panel2.Size = new System.Drawing.Size(10, 36);
            panel2.TabIndex = 19;
            // 
            // btnGraphSetting
            // 
            btnGraphSetting.BackgroundImage = (System.Drawing.Image)resources.GetObject("btnGraphSetting.BackgroundImage");
            btnGraphSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            btnGraphSetting.BackgroundSize = 0;
            btnGraphSetting.DisabledImage = null;
            btnGraphSetting.Dock = System.Windows.Forms.DockStyle.Left;
            btnGraphSetting.EnabledImage = null;
            btnGraphSetting.FillColor = System.Drawing.Color.Transparent;
            btnGraphSetting.FillColor2 = System.Drawing.Color.Transparent;
            btnGraphSetting.Location = new System.Drawing.Point(2, 2);
            btnGraphSetting.Name = "btnGraphSetting";
            btnGraphSetting.Size = new System.Drawing.Size(192, 36);
            btnGraphSetting.Style = Ralvero.Common.UI.ButtonStyle.Button;
            btnGraphSetting.TabIndex = 12;
            btnGraphSetting.Text = "||表示値設定||";
            btnGraphSetting.UseVisualStyleBackColor = true;
            btnGraphSetting.Click += btnGraphSetting_Click;
            // 
            // EnergyDataView
            // 
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            Controls.Add(graph);
            Controls.Add(panel1);
            Size = new System.Drawing.Size(866, 503);
            panel1.ResumeLayout(false);
            ResumeLayout(false);
        }



        private Common.UI.TChartEx graph;
        private Panel panel1;
        protected KMLib.Controls.KmButton btnGraphSetting;
        private Common.UI.BoolBox bolStackedGraph;
        private Panel panel2;
    }
    #endregion
}
