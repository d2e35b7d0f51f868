using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Properties;

namespace Ralvero.Common.UI
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class MdiTabButton : MdiTabButtonBase
    {
        private System.ComponentModel.IContainer components = null;
        private PanelEx pnlTab;
        private PanelEx pnlClose;
        private System.Windows.Forms.Label lblText;
        private PanelEx pnlTextOuter;
        private LinerPanel linerPanel1;
        private System.Windows.Forms.PictureBox picIcon;
        private System.Windows.Forms.Panel pnlBottomLine2;
        private System.Windows.Forms.Panel pnlBottomLine1;
        private PanelEx pnlPin;

        public MdiTabButton()
        {
            this.InitializeComponent();
            SetClickableControls(new Control[] { this.pnlTab, this.pnlTextOuter, this.linerPanel1, this.lblText, this.picIcon });
            Draw();
        }

        protected internal override void Draw()
        {
            base.Draw();

            this.pnlBottomLine2.Visible = !this.IsSelected;
            this.pnlBottomLine1.Location = new Point(0, this.Height - 1);
            this.pnlBottomLine2.Location = new Point(0, this.Height - 1);
            this.pnlBottomLine1.Size = new Size(this.Width, 1);
            this.pnlBottomLine2.Size = new Size(this.Width, 1);

            this.pnlTab.Height = (this.ClientRectangle.Height - this.Padding.Top - this.Padding.Bottom + 1).ToOver(0);
            if (this.ButtonBackColor == Color.Empty)
            {
                if (this.IsSelected)
                {
                    pnlTab.BackColor = Color.White;
                    pnlTab.MouseOverBackColor = pnlTab.BackColor;
                }
                else
                {
                    this.pnlTab.BackColor = SystemColors.Control.Blend(Color.Black, 0.2d);
                    pnlTab.MouseOverBackColor = this.pnlTab.BackColor.Blend(Color.White, 0.7);
                }
                this.pnlTab.FillColor = Color.Transparent;
                this.pnlTab.FillColor2 = Color.Transparent;
                this.pnlTab.FillColor3 = Color.Transparent;
            }
            else
            {
                if (this.IsSelected)
                {
                    pnlTab.BackColor = Color.White;
                    pnlTab.MouseOverBackColor = Color.White;
                    this.pnlTab.FillColor = this.ButtonBackColor.Blend(Color.White, 0.3d);
                    this.pnlTab.FillColor2 = Color.White;
                    this.pnlTab.FillColor3 = pnlTab.FillColor2;
                }
                else
                {
                    this.pnlTab.BackColor = this.ButtonBackColor.Blend(Color.Black, 0.2d);
                    pnlTab.MouseOverBackColor = this.ButtonBackColor.Blend(Color.White, 0.0d);
                    this.pnlTab.FillColor = Color.Transparent;
                    this.pnlTab.FillColor2 = Color.Transparent;
                    this.pnlTab.FillColor3 = Color.Transparent;
                }
                this.pnlTab.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal;
            }

            this.lblText.Text = this.Text;
            this.toolTip.SetToolTip(this.lblText, this.Text);
            this.toolTip.SetToolTip(this.pnlClose, this.Text);
            this.toolTip.SetToolTip(this.pnlPin, this.Text);

            this.lblText.Width = this.Width * 5;
            this.pnlClose.Visible = this.CanClose;
            this.pnlPin.Visible = (this.CanPinned && this.IsPinned);
            this.picIcon.Image.DisposeAfter(() => this.picIcon.Image = this.Icon?.ToBitmap());
            this.picIcon.Visible = (this.Icon != null);
        }


        private void pnlClose_Click(object sender, EventArgs e)
        {
            this.OnCloseClick();
        }

        private void lblText_MouseLeave(object sender, EventArgs e)
        {
            this.toolTip.Hide(this.lblText);
        }

        private void pnlClose_MouseLeave(object sender, EventArgs e)
        {
            this.toolTip.Hide(this.pnlClose);
        }

        private void pnlPin_MouseLeave(object sender, EventArgs e)
        {
            this.toolTip.Hide(this.pnlPin);
        }

        private void pnlPin_Click(object sender, EventArgs e)
        {
            this.IsPinned = !this.IsPinned;
        }



        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MdiTabButton));
            this.pnlTab = new Ralvero.Common.UI.PanelEx();
            this.pnlTextOuter = new Ralvero.Common.UI.PanelEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblText = new System.Windows.Forms.Label();
            this.picIcon = new System.Windows.Forms.PictureBox();
            this.pnlPin = new Ralvero.Common.UI.PanelEx();
            this.pnlClose = new Ralvero.Common.UI.PanelEx();
            this.pnlBottomLine2 = new System.Windows.Forms.Panel();
            this.pnlBottomLine1 = new System.Windows.Forms.Panel();
            this.pnlTab.SuspendLayout();
            this.pnlTextOuter.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picIcon)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlTab
            // 
            this.pnlTab.AutoScrollControlIntoView = true;
            this.pnlTab.BackColor = System.Drawing.SystemColors.Control;
            this.pnlTab.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("pnlTab.BackgroundImage")));
            this.pnlTab.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.pnlTab.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.pnlTab.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlTab.BorderWidth = 1;
            this.pnlTab.Controls.Add(this.pnlTextOuter);
            this.pnlTab.Controls.Add(this.pnlPin);
            this.pnlTab.Controls.Add(this.pnlClose);
            this.pnlTab.Curvature = 0;
            this.pnlTab.Cutting = 0;
            this.pnlTab.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTab.FillColor = System.Drawing.Color.Transparent;
            this.pnlTab.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlTab.FillColor2Position = 0.5F;
            this.pnlTab.FillColor3 = System.Drawing.Color.Empty;
            this.pnlTab.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlTab.Location = new System.Drawing.Point(0, 0);
            this.pnlTab.MouseDownBackColor = System.Drawing.SystemColors.ControlLightLight;
            this.pnlTab.MouseOverBackColor = System.Drawing.SystemColors.ControlLightLight;
            this.pnlTab.MouseWheelEnabled = true;
            this.pnlTab.Name = "pnlTab";
            this.pnlTab.Padding = new System.Windows.Forms.Padding(1);
            this.pnlTab.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTab.SeparatorWidth = 1;
            this.pnlTab.ShowHSeparator = false;
            this.pnlTab.ShowVSeparator = false;
            this.pnlTab.Size = new System.Drawing.Size(200, 101);
            this.pnlTab.TabIndex = 7;
            this.pnlTab.UseCurvatureLeftBottom = true;
            this.pnlTab.UseCurvatureLeftTop = true;
            this.pnlTab.UseCurvatureRightBottom = true;
            this.pnlTab.UseCurvatureRightTop = true;
            this.pnlTab.UseCuttingLeftBottom = true;
            this.pnlTab.UseCuttingLeftTop = true;
            this.pnlTab.UseCuttingRightBottom = true;
            this.pnlTab.UseCuttingRightTop = true;
            // 
            // pnlTextOuter
            // 
            this.pnlTextOuter.AutoScrollControlIntoView = true;
            this.pnlTextOuter.BackColor = System.Drawing.Color.Transparent;
            this.pnlTextOuter.BorderColor = System.Drawing.Color.Black;
            this.pnlTextOuter.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlTextOuter.BorderWidth = 0;
            this.pnlTextOuter.Controls.Add(this.linerPanel1);
            this.pnlTextOuter.Curvature = 0;
            this.pnlTextOuter.Cutting = 0;
            this.pnlTextOuter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlTextOuter.FillColor = System.Drawing.Color.Transparent;
            this.pnlTextOuter.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlTextOuter.FillColor2Position = 0.5F;
            this.pnlTextOuter.FillColor3 = System.Drawing.Color.Empty;
            this.pnlTextOuter.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlTextOuter.Location = new System.Drawing.Point(1, 1);
            this.pnlTextOuter.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlTextOuter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlTextOuter.MouseWheelEnabled = true;
            this.pnlTextOuter.Name = "pnlTextOuter";
            this.pnlTextOuter.Padding = new System.Windows.Forms.Padding(3, 0, 0, 0);
            this.pnlTextOuter.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTextOuter.SeparatorWidth = 1;
            this.pnlTextOuter.ShowHSeparator = false;
            this.pnlTextOuter.ShowVSeparator = false;
            this.pnlTextOuter.Size = new System.Drawing.Size(150, 99);
            this.pnlTextOuter.TabIndex = 9;
            this.pnlTextOuter.UseCurvatureLeftBottom = true;
            this.pnlTextOuter.UseCurvatureLeftTop = true;
            this.pnlTextOuter.UseCurvatureRightBottom = true;
            this.pnlTextOuter.UseCurvatureRightTop = true;
            this.pnlTextOuter.UseCuttingLeftBottom = true;
            this.pnlTextOuter.UseCuttingLeftTop = true;
            this.pnlTextOuter.UseCuttingRightBottom = true;
            this.pnlTextOuter.UseCuttingRightTop = true;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblText);
            this.linerPanel1.Controls.Add(this.picIcon);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(3, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel1.Size = new System.Drawing.Size(147, 99);
            this.linerPanel1.TabIndex = 10;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblText
            // 
            this.lblText.ContextMenuStrip = this.menu;
            this.linerPanel1.SetHorizontalDock(this.lblText, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblText.Location = new System.Drawing.Point(17, 1);
            this.lblText.Name = "lblText";
            this.lblText.Size = new System.Drawing.Size(23, 97);
            this.lblText.TabIndex = 8;
            this.lblText.Text = "***";
            this.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblText.UseMnemonic = false;
            this.linerPanel1.SetVerticalDock(this.lblText, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.lblText.MouseLeave += new System.EventHandler(this.lblText_MouseLeave);
            // 
            // picIcon
            // 
            this.linerPanel1.SetHorizontalDock(this.picIcon, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.picIcon.Location = new System.Drawing.Point(1, 41);
            this.picIcon.Name = "picIcon";
            this.picIcon.Size = new System.Drawing.Size(16, 16);
            this.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.picIcon.TabIndex = 9;
            this.picIcon.TabStop = false;
            this.linerPanel1.SetVerticalDock(this.picIcon, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlPin
            // 
            this.pnlPin.AutoScrollControlIntoView = true;
            this.pnlPin.BackColor = System.Drawing.Color.Transparent;
            this.pnlPin.BackgroundImage = global::Ralvero.Common.Properties.Resources.pinOn16;
            this.pnlPin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.pnlPin.BorderColor = System.Drawing.Color.Black;
            this.pnlPin.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlPin.BorderWidth = 0;
            this.pnlPin.ContextMenuStrip = this.menu;
            this.pnlPin.Curvature = 0;
            this.pnlPin.Cutting = 0;
            this.pnlPin.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlPin.FillColor = System.Drawing.Color.Transparent;
            this.pnlPin.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlPin.FillColor2Position = 0.5F;
            this.pnlPin.FillColor3 = System.Drawing.Color.Empty;
            this.pnlPin.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlPin.Location = new System.Drawing.Point(151, 1);
            this.pnlPin.MouseDownBackColor = System.Drawing.Color.Orange;
            this.pnlPin.MouseOverBackColor = System.Drawing.Color.Gold;
            this.pnlPin.MouseWheelEnabled = true;
            this.pnlPin.Name = "pnlPin";
            this.pnlPin.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlPin.SeparatorWidth = 1;
            this.pnlPin.ShowHSeparator = false;
            this.pnlPin.ShowVSeparator = false;
            this.pnlPin.Size = new System.Drawing.Size(24, 99);
            this.pnlPin.TabIndex = 10;
            this.pnlPin.UseCurvatureLeftBottom = true;
            this.pnlPin.UseCurvatureLeftTop = true;
            this.pnlPin.UseCurvatureRightBottom = true;
            this.pnlPin.UseCurvatureRightTop = true;
            this.pnlPin.UseCuttingLeftBottom = true;
            this.pnlPin.UseCuttingLeftTop = true;
            this.pnlPin.UseCuttingRightBottom = true;
            this.pnlPin.UseCuttingRightTop = true;
            this.pnlPin.Click += new System.EventHandler(this.pnlPin_Click);
            this.pnlPin.MouseLeave += new System.EventHandler(this.pnlPin_MouseLeave);
            // 
            // pnlClose
            // 
            this.pnlClose.AutoScrollControlIntoView = true;
            this.pnlClose.BackColor = System.Drawing.Color.Transparent;
            this.pnlClose.BackgroundImage = global::Ralvero.Common.Properties.Resources.delete_w;
            this.pnlClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.pnlClose.BorderColor = System.Drawing.Color.Black;
            this.pnlClose.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlClose.BorderWidth = 0;
            this.pnlClose.ContextMenuStrip = this.menu;
            this.pnlClose.Curvature = 0;
            this.pnlClose.Cutting = 0;
            this.pnlClose.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlClose.FillColor = System.Drawing.Color.Transparent;
            this.pnlClose.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlClose.FillColor2Position = 0.5F;
            this.pnlClose.FillColor3 = System.Drawing.Color.Empty;
            this.pnlClose.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlClose.Location = new System.Drawing.Point(175, 1);
            this.pnlClose.MouseDownBackColor = System.Drawing.Color.Orange;
            this.pnlClose.MouseOverBackColor = System.Drawing.Color.Gold;
            this.pnlClose.MouseWheelEnabled = true;
            this.pnlClose.Name = "pnlClose";
            this.pnlClose.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlClose.SeparatorWidth = 1;
            this.pnlClose.ShowHSeparator = false;
            this.pnlClose.ShowVSeparator = false;
            this.pnlClose.Size = new System.Drawing.Size(24, 99);
            this.pnlClose.TabIndex = 7;
            this.pnlClose.UseCurvatureLeftBottom = true;
            this.pnlClose.UseCurvatureLeftTop = true;
            this.pnlClose.UseCurvatureRightBottom = true;
            this.pnlClose.UseCurvatureRightTop = true;
            this.pnlClose.UseCuttingLeftBottom = true;
            this.pnlClose.UseCuttingLeftTop = true;
            this.pnlClose.UseCuttingRightBottom = true;
            this.pnlClose.UseCuttingRightTop = true;
            this.pnlClose.Click += new System.EventHandler(this.pnlClose_Click);
            this.pnlClose.MouseLeave += new System.EventHandler(this.pnlClose_MouseLeave);
            // 
            // pnlBottomLine2
            // 
            this.pnlBottomLine2.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.pnlBottomLine2.Location = new System.Drawing.Point(0, 99);
            this.pnlBottomLine2.Name = "pnlBottomLine2";
            this.pnlBottomLine2.Size = new System.Drawing.Size(200, 1);
            this.pnlBottomLine2.TabIndex = 8;
            // 
            // pnlBottomLine1
            // 
            this.pnlBottomLine1.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.pnlBottomLine1.Location = new System.Drawing.Point(0, 99);
            this.pnlBottomLine1.Name = "pnlBottomLine1";
            this.pnlBottomLine1.Size = new System.Drawing.Size(200, 1);
            this.pnlBottomLine1.TabIndex = 9;
            // 
            // MdiTabButton
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlBottomLine2);
            this.Controls.Add(this.pnlTab);
            this.Controls.Add(this.pnlBottomLine1);
            this.Name = "MdiTabButton";
            this.pnlTab.ResumeLayout(false);
            this.pnlTextOuter.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picIcon)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
