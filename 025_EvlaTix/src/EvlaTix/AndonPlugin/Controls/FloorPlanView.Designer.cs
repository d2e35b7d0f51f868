using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Ralvero.Common.UI;

namespace EvlaTix.AndonPlugin.Controls
{
    partial class FloorPlanView
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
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
            this.pnlCard = new Ralvero.Common.UI.PanelEx();
            this.picImage = new System.Windows.Forms.PictureBox();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.txtName = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlCard.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picImage)).BeginInit();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlCard
            // 
            this.pnlCard.AutoScrollControlIntoView = true;
            this.pnlCard.BackColor = System.Drawing.Color.Transparent;
            this.pnlCard.BorderColor = System.Drawing.Color.Black;
            this.pnlCard.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlCard.BorderWidth = 1;
            this.pnlCard.Controls.Add(this.picImage);
            this.pnlCard.Controls.Add(this.linerPanel1);
            this.pnlCard.Curvature = 10;
            this.pnlCard.Cutting = 0;
            this.pnlCard.Dock = DockStyle.Fill;
            this.pnlCard.FillColor = Color.FromArgb(70, 77, 87);
            this.pnlCard.FillColor2 = Color.FromArgb(70, 77, 87);
            this.pnlCard.FillColor2Position = 0.5F;
            this.pnlCard.FillColor3 = Color.Empty;
            this.pnlCard.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlCard.Location = new System.Drawing.Point(4, 2);
            this.pnlCard.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlCard.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlCard.MouseWheelEnabled = true;
            this.pnlCard.Name = "pnlCard";
            this.pnlCard.Padding = new System.Windows.Forms.Padding(6);
            this.pnlCard.SeparatorColor = SystemColors.ControlDark;
            this.pnlCard.SeparatorWidth = 1;
            this.pnlCard.ShowHSeparator = false;
            this.pnlCard.ShowVSeparator = false;
            this.pnlCard.Size = new System.Drawing.Size(482, 161);
            this.pnlCard.TabIndex = 0;
            this.pnlCard.UseCurvatureLeftBottom = true;
            this.pnlCard.UseCurvatureLeftTop = true;
            this.pnlCard.UseCurvatureRightBottom = true;
            this.pnlCard.UseCurvatureRightTop = true;
            this.pnlCard.UseCuttingLeftBottom = true;
            this.pnlCard.UseCuttingLeftTop = true;
            this.pnlCard.UseCuttingRightBottom = true;
            this.pnlCard.UseCuttingRightTop = true;
            this.pnlCard.Click += new System.EventHandler(this.pnlCard_Click);
            // 
            // picImage
            // 
            this.picImage.Dock = System.Windows.Forms.DockStyle.Fill;
            this.picImage.Location = new System.Drawing.Point(6, 38);
            this.picImage.Name = "picImage";
            this.picImage.Size = new System.Drawing.Size(470, 117);
            this.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.picImage.TabIndex = 1;
            this.picImage.TabStop = false;
            this.picImage.DoubleClick += new System.EventHandler(this.picImage_DoubleClick);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.txtName);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = DockStyle.Top;
            this.linerPanel1.Location = new System.Drawing.Point(6, 6);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(470, 32);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // txtName
            // 
            this.linerPanel1.SetHorizontalDock(this.txtName, LinerPanelHorizontalDock.Fill);
            this.txtName.Location = new System.Drawing.Point(50, 2);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(420, 28);
            this.txtName.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.txtName, LinerPanelVerticalDock.Center);
            this.txtName.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Meiryo UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.label1.ForeColor = System.Drawing.Color.White;
            this.linerPanel1.SetHorizontalDock(this.label1, LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(50, 32);
            this.label1.TabIndex = 0;
            this.label1.Text = "||名称||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.label1, LinerPanelVerticalDock.Fill);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // FloorPlanView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlCard);
            this.Font = new System.Drawing.Font("Meiryo UI", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.Name = "FloorPlanView";
            this.Padding = new System.Windows.Forms.Padding(4, 2, 4, 2);
            this.Size = new System.Drawing.Size(490, 165);
            this.pnlCard.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picImage)).EndInit();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private PanelEx pnlCard;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Label label1;
        private TextBox txtName;
        private Editor editor;
        private PictureBox picImage;
    }
}
