using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.MachineToolsGroupingPlugin.Ctrls {
    partial class MachineToolTypeSelectCtrl {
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
        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MachineToolTypeSelectCtrl));
            this.pnlBtns = new Ralvero.Common.UI.LinerPanel();
            this.btnSelectLathe = new Ralvero.Common.UI.ButtonEx();
            this.btnSelectMaching = new Ralvero.Common.UI.ButtonEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.pnlBtns.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlBtns
            // 
            this.pnlBtns.BackColor = System.Drawing.Color.Transparent;
            this.pnlBtns.Controls.Add(this.btnSelectLathe);
            this.pnlBtns.Controls.Add(this.btnSelectMaching);
            this.pnlBtns.Header.FontSize = 0F;
            this.pnlBtns.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlBtns.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlBtns.Header.Text = "";
            this.pnlBtns.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlBtns.Header.Visible = false;
            this.pnlBtns.Header.Width = 150;
            this.linerPanel2.SetHorizontalDock(this.pnlBtns, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.pnlBtns.Location = new System.Drawing.Point(11, 82);
            this.pnlBtns.Name = "pnlBtns";
            this.pnlBtns.Size = new System.Drawing.Size(1017, 458);
            this.pnlBtns.TabIndex = 7;
            this.pnlBtns.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlBtns.UnderlineVisible = false;
            this.linerPanel2.SetVerticalDock(this.pnlBtns, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnSelectLathe
            // 
            this.btnSelectLathe.BackColor = System.Drawing.Color.Transparent;
            this.btnSelectLathe.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectLathe.BackgroundImage")));
            this.btnSelectLathe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectLathe.BackgroundSize = 0;
            this.btnSelectLathe.DisabledImage = null;
            this.btnSelectLathe.EnabledImage = null;
            this.btnSelectLathe.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectLathe.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSelectLathe.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.btnSelectLathe.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.btnSelectLathe.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.btnSelectLathe.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSelectLathe.Font = new System.Drawing.Font("MS UI Gothic", 36F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnSelectLathe.ForeColor = System.Drawing.SystemColors.ControlLight;
            this.pnlBtns.SetHorizontalDock(this.btnSelectLathe, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnSelectLathe.Image = global::EvlaTix.MachineToolsGroupingPlugin.Properties.Resources.LatheBig;
            this.btnSelectLathe.Location = new System.Drawing.Point(555, 22);
            this.btnSelectLathe.Name = "btnSelectLathe";
            this.btnSelectLathe.Size = new System.Drawing.Size(415, 415);
            this.btnSelectLathe.Style = Ralvero.Common.UI.ButtonStyle.DisabledImage;
            this.btnSelectLathe.TabIndex = 1;
            this.btnSelectLathe.Text = "||旋盤系||";
            this.btnSelectLathe.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnSelectLathe.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnSelectLathe.UseVisualStyleBackColor = false;
            this.pnlBtns.SetVerticalDock(this.btnSelectLathe, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnSelectLathe.Click += new System.EventHandler(this.btnSelectLathe_Click);
            // 
            // btnSelectMaching
            // 
            this.btnSelectMaching.BackColor = System.Drawing.Color.Transparent;
            this.btnSelectMaching.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectMaching.BackgroundImage")));
            this.btnSelectMaching.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectMaching.BackgroundSize = 0;
            this.btnSelectMaching.DisabledImage = null;
            this.btnSelectMaching.EnabledImage = null;
            this.btnSelectMaching.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectMaching.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSelectMaching.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.btnSelectMaching.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.btnSelectMaching.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.btnSelectMaching.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSelectMaching.Font = new System.Drawing.Font("MS UI Gothic", 36F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnSelectMaching.ForeColor = System.Drawing.SystemColors.ControlLight;
            this.pnlBtns.SetHorizontalDock(this.btnSelectMaching, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnSelectMaching.Image = global::EvlaTix.MachineToolsGroupingPlugin.Properties.Resources.MachiningBig;
            this.btnSelectMaching.Location = new System.Drawing.Point(47, 22);
            this.btnSelectMaching.Name = "btnSelectMaching";
            this.btnSelectMaching.Size = new System.Drawing.Size(415, 415);
            this.btnSelectMaching.Style = Ralvero.Common.UI.ButtonStyle.DisabledImage;
            this.btnSelectMaching.TabIndex = 0;
            this.btnSelectMaching.Text = "||マシニング系||";
            this.btnSelectMaching.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnSelectMaching.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnSelectMaching.UseVisualStyleBackColor = false;
            this.pnlBtns.SetVerticalDock(this.btnSelectMaching, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnSelectMaching.Click += new System.EventHandler(this.btnSelectMaching_Click);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.label1);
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
            this.linerPanel1.Size = new System.Drawing.Size(1039, 49);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.label1.Location = new System.Drawing.Point(371, 12);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(296, 24);
            this.label1.TabIndex = 0;
            this.label1.Text = "||設備タイプを選択してください。||";
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.pnlBtns);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 49);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(1039, 622);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // MachineToolTypeSelectCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.BackColor = System.Drawing.Color.Transparent;
            this.Controls.Add(this.linerPanel2);
            this.Controls.Add(this.linerPanel1);
            this.Name = "MachineToolTypeSelectCtrl";
            this.Size = new System.Drawing.Size(1039, 671);
            this.pnlBtns.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.ResumeLayout(false);

		}

		#endregion

		private ButtonEx btnSelectMaching;
		private ButtonEx btnSelectLathe;
		private LinerPanel pnlBtns;
		private LinerPanel linerPanel1;
		private System.Windows.Forms.Label label1;
		private LinerPanel linerPanel2;
    }
}
