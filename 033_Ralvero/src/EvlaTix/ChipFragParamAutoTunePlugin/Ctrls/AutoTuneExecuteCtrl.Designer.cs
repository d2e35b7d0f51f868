using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.SqlServerModel;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMVL.ChipFragmentationPrgs;

namespace EvlaTix.ChipFragParamAutoTunePlugin.Ctrls
{
    partial class AutoTuneExecuteCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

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
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AutoTuneExecuteCtrl));
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.panel11 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnCreatePrg = new EvlaTix.KMLib.Controls.KmButton();
            this.panel12 = new System.Windows.Forms.Panel();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.panel4 = new System.Windows.Forms.Panel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.pnlAirSwing = new Ralvero.Common.UI.LinerPanel();
            this.lblTargetAirSwing = new System.Windows.Forms.Label();
            this.lblAirSwingArrow = new System.Windows.Forms.Label();
            this.lblCurrentAirSwing = new System.Windows.Forms.Label();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.panel6 = new System.Windows.Forms.Panel();
            this.lblAmpMultiplier = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.panel3 = new System.Windows.Forms.Panel();
            this.lblStatus = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lblError = new System.Windows.Forms.Label();
            this.caption4 = new Ralvero.Common.UI.Caption();
            this.panel10 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnRetry = new EvlaTix.KMLib.Controls.KmButton();
            this.panel9 = new System.Windows.Forms.Panel();
            this.btnAbort = new EvlaTix.KMLib.Controls.KmButton();
            this.panel8 = new System.Windows.Forms.Panel();
            this.btnStart = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel5.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.panel4.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel7.SuspendLayout();
            this.pnlAirSwing.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Size = new System.Drawing.Size(1320, 777);
            this.pnlMain.Controls.SetChildIndex(this.panel1, 0);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel5);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 57);
            this.panel1.Name = "panel1";
            this.panel1.Padding = new System.Windows.Forms.Padding(50);
            this.panel1.Size = new System.Drawing.Size(1320, 720);
            this.panel1.TabIndex = 1;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.panel11);
            this.panel5.Controls.Add(this.linerPanel1);
            this.panel5.Controls.Add(this.panel4);
            this.panel5.Controls.Add(this.panel10);
            this.panel5.Controls.Add(this.linerPanel2);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel5.Location = new System.Drawing.Point(50, 50);
            this.panel5.Margin = new System.Windows.Forms.Padding(0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(1220, 620);
            this.panel5.TabIndex = 3;
            // 
            // panel11
            // 
            this.panel11.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel11.Location = new System.Drawing.Point(0, 548);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(1220, 10);
            this.panel11.TabIndex = 9;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.linerPanel3);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 558);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1220, 62);
            this.linerPanel1.TabIndex = 5;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnCreatePrg);
            this.linerPanel3.Controls.Add(this.panel12);
            this.linerPanel3.Controls.Add(this.btnClose);
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.linerPanel3.Location = new System.Drawing.Point(344, 0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(533, 62);
            this.linerPanel3.TabIndex = 4;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnCreatePrg
            // 
            this.btnCreatePrg.AutoSize = true;
            this.btnCreatePrg.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCreatePrg.BackgroundImage")));
            this.btnCreatePrg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCreatePrg.BackgroundSize = 0;
            this.btnCreatePrg.DisabledImage = null;
            this.btnCreatePrg.EnabledImage = null;
            this.btnCreatePrg.FillColor = System.Drawing.Color.Transparent;
            this.btnCreatePrg.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCreatePrg.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnCreatePrg, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnCreatePrg.Location = new System.Drawing.Point(292, 0);
            this.btnCreatePrg.Name = "btnCreatePrg";
            this.btnCreatePrg.Size = new System.Drawing.Size(241, 62);
            this.btnCreatePrg.Style = Ralvero.Common.UI.ButtonStyle.None;
            this.btnCreatePrg.TabIndex = 4;
            this.btnCreatePrg.Text = "||この振幅倍率で\n切屑分断プログラムを作成||";
            this.btnCreatePrg.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnCreatePrg, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCreatePrg.Click += new System.EventHandler(this.btnCreatePrg_Click);
            // 
            // panel12
            // 
            this.linerPanel3.SetHorizontalDock(this.panel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel12.Location = new System.Drawing.Point(153, 0);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(139, 62);
            this.panel12.TabIndex = 1;
            this.linerPanel3.SetVerticalDock(this.panel12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnClose
            // 
            this.btnClose.AutoSize = true;
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClose.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnClose, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnClose.Location = new System.Drawing.Point(0, 0);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(153, 62);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.None;
            this.btnClose.TabIndex = 0;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnClose, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // panel4
            // 
            this.panel4.AutoScroll = true;
            this.panel4.Controls.Add(this.tableLayoutPanel1);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 72);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(1220, 548);
            this.panel4.TabIndex = 9;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 3;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 59F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40F));
            this.tableLayoutPanel1.Controls.Add(this.panel7, 2, 2);
            this.tableLayoutPanel1.Controls.Add(this.panel6, 2, 0);
            this.tableLayoutPanel1.Controls.Add(this.panel3, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.panel2, 0, 2);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 57F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(1220, 377);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.pnlAirSwing);
            this.panel7.Controls.Add(this.caption3);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel7.Location = new System.Drawing.Point(734, 164);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(483, 210);
            this.panel7.TabIndex = 8;
            // 
            // pnlAirSwing
            // 
            this.pnlAirSwing.Controls.Add(this.lblTargetAirSwing);
            this.pnlAirSwing.Controls.Add(this.lblAirSwingArrow);
            this.pnlAirSwing.Controls.Add(this.lblCurrentAirSwing);
            this.pnlAirSwing.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAirSwing.Header.FontSize = 0F;
            this.pnlAirSwing.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlAirSwing.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlAirSwing.Header.Text = "";
            this.pnlAirSwing.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAirSwing.Header.Visible = false;
            this.pnlAirSwing.Header.Width = 150;
            this.pnlAirSwing.Location = new System.Drawing.Point(0, 30);
            this.pnlAirSwing.Name = "pnlAirSwing";
            this.pnlAirSwing.Size = new System.Drawing.Size(483, 46);
            this.pnlAirSwing.TabIndex = 8;
            this.pnlAirSwing.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlAirSwing.UnderlineVisible = false;
            // 
            // lblTargetAirSwing
            // 
            this.lblTargetAirSwing.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAirSwing.SetHorizontalDock(this.lblTargetAirSwing, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblTargetAirSwing.Location = new System.Drawing.Point(153, 0);
            this.lblTargetAirSwing.Name = "lblTargetAirSwing";
            this.lblTargetAirSwing.Size = new System.Drawing.Size(100, 46);
            this.lblTargetAirSwing.TabIndex = 10;
            this.lblTargetAirSwing.Text = "*.***";
            this.lblTargetAirSwing.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAirSwing.SetVerticalDock(this.lblTargetAirSwing, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblAirSwingArrow
            // 
            this.lblAirSwingArrow.AutoSize = true;
            this.lblAirSwingArrow.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAirSwing.SetHorizontalDock(this.lblAirSwingArrow, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblAirSwingArrow.Location = new System.Drawing.Point(106, 7);
            this.lblAirSwingArrow.Name = "lblAirSwingArrow";
            this.lblAirSwingArrow.Size = new System.Drawing.Size(47, 33);
            this.lblAirSwingArrow.TabIndex = 9;
            this.lblAirSwingArrow.Text = "||→||";
            this.pnlAirSwing.SetVerticalDock(this.lblAirSwingArrow, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblCurrentAirSwing
            // 
            this.lblCurrentAirSwing.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAirSwing.SetHorizontalDock(this.lblCurrentAirSwing, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblCurrentAirSwing.Location = new System.Drawing.Point(0, 0);
            this.lblCurrentAirSwing.Name = "lblCurrentAirSwing";
            this.lblCurrentAirSwing.Size = new System.Drawing.Size(106, 46);
            this.lblCurrentAirSwing.TabIndex = 8;
            this.lblCurrentAirSwing.Text = "*.***";
            this.lblCurrentAirSwing.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAirSwing.SetVerticalDock(this.lblCurrentAirSwing, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(483, 30);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.DarkBgWhiteFe;
            this.caption3.TabIndex = 6;
            this.caption3.TabStop = false;
            this.caption3.Text = "||空振り幅：現在→目標||";
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.lblAmpMultiplier);
            this.panel6.Controls.Add(this.caption1);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel6.Location = new System.Drawing.Point(734, 3);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(483, 144);
            this.panel6.TabIndex = 7;
            // 
            // lblAmpMultiplier
            // 
            this.lblAmpMultiplier.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblAmpMultiplier.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblAmpMultiplier.Location = new System.Drawing.Point(0, 30);
            this.lblAmpMultiplier.Name = "lblAmpMultiplier";
            this.lblAmpMultiplier.Size = new System.Drawing.Size(483, 46);
            this.lblAmpMultiplier.TabIndex = 8;
            this.lblAmpMultiplier.Text = "***";
            this.lblAmpMultiplier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(483, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.DarkBgWhiteFe;
            this.caption1.TabIndex = 6;
            this.caption1.TabStop = false;
            this.caption1.Text = "||現在の振幅倍率||";
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.lblStatus);
            this.panel3.Controls.Add(this.caption2);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(3, 3);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(713, 144);
            this.panel3.TabIndex = 6;
            // 
            // lblStatus
            // 
            this.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblStatus.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblStatus.Location = new System.Drawing.Point(0, 30);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(713, 114);
            this.lblStatus.TabIndex = 7;
            this.lblStatus.Text = "***";
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(713, 30);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.DarkBgWhiteFe;
            this.caption2.TabIndex = 6;
            this.caption2.TabStop = false;
            this.caption2.Text = "||ステータス||";
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.lblError);
            this.panel2.Controls.Add(this.caption4);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(3, 164);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(713, 210);
            this.panel2.TabIndex = 5;
            // 
            // lblError
            // 
            this.lblError.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblError.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblError.Location = new System.Drawing.Point(0, 30);
            this.lblError.Name = "lblError";
            this.lblError.Size = new System.Drawing.Size(713, 180);
            this.lblError.TabIndex = 8;
            this.lblError.Text = "***";
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(0, 0);
            this.caption4.Name = "caption4";
            this.caption4.Size = new System.Drawing.Size(713, 30);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.DarkBgWhiteFe;
            this.caption4.TabIndex = 6;
            this.caption4.TabStop = false;
            this.caption4.Text = "||エラー・警告等||";
            // 
            // panel10
            // 
            this.panel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel10.Location = new System.Drawing.Point(0, 62);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(1220, 10);
            this.panel10.TabIndex = 8;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnRetry);
            this.linerPanel2.Controls.Add(this.panel9);
            this.linerPanel2.Controls.Add(this.btnAbort);
            this.linerPanel2.Controls.Add(this.panel8);
            this.linerPanel2.Controls.Add(this.btnStart);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(1220, 62);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnRetry
            // 
            this.btnRetry.AutoSize = true;
            this.btnRetry.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRetry.BackgroundImage")));
            this.btnRetry.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRetry.BackgroundSize = 0;
            this.btnRetry.DisabledImage = null;
            this.btnRetry.EnabledImage = null;
            this.btnRetry.FillColor = System.Drawing.Color.Transparent;
            this.btnRetry.FillColor2 = System.Drawing.Color.Transparent;
            this.btnRetry.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnRetry, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnRetry.Location = new System.Drawing.Point(316, 0);
            this.btnRetry.Name = "btnRetry";
            this.btnRetry.Size = new System.Drawing.Size(153, 62);
            this.btnRetry.Style = Ralvero.Common.UI.ButtonStyle.None;
            this.btnRetry.TabIndex = 4;
            this.btnRetry.Text = "||リトライ||";
            this.btnRetry.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnRetry, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnRetry.Click += new System.EventHandler(this.btnRetry_Click);
            // 
            // panel9
            // 
            this.linerPanel2.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(311, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(5, 62);
            this.panel9.TabIndex = 3;
            this.linerPanel2.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnAbort
            // 
            this.btnAbort.AutoSize = true;
            this.btnAbort.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAbort.BackgroundImage")));
            this.btnAbort.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAbort.BackgroundSize = 0;
            this.btnAbort.DisabledImage = null;
            this.btnAbort.EnabledImage = null;
            this.btnAbort.FillColor = System.Drawing.Color.Transparent;
            this.btnAbort.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAbort.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnAbort, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAbort.Location = new System.Drawing.Point(158, 0);
            this.btnAbort.Name = "btnAbort";
            this.btnAbort.Size = new System.Drawing.Size(153, 62);
            this.btnAbort.Style = Ralvero.Common.UI.ButtonStyle.None;
            this.btnAbort.TabIndex = 2;
            this.btnAbort.Text = "||調整中止||";
            this.btnAbort.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnAbort, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnAbort.Click += new System.EventHandler(this.btnAbort_Click);
            // 
            // panel8
            // 
            this.linerPanel2.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(153, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(5, 62);
            this.panel8.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnStart
            // 
            this.btnStart.AutoSize = true;
            this.btnStart.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnStart.BackgroundImage")));
            this.btnStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnStart.BackgroundSize = 0;
            this.btnStart.DisabledImage = null;
            this.btnStart.EnabledImage = null;
            this.btnStart.FillColor = System.Drawing.Color.Transparent;
            this.btnStart.FillColor2 = System.Drawing.Color.Transparent;
            this.btnStart.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnStart.Location = new System.Drawing.Point(0, 0);
            this.btnStart.Name = "btnStart";
            this.btnStart.Size = new System.Drawing.Size(153, 62);
            this.btnStart.Style = Ralvero.Common.UI.ButtonStyle.None;
            this.btnStart.TabIndex = 0;
            this.btnStart.Text = "||調整開始||";
            this.btnStart.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnStart, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnStart.Click += new System.EventHandler(this.btnStart_Click);
            // 
            // AutoTuneExecuteCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.CtrlDetailMsg = "||調整開始/中止ボタンクリックにより、Loggerにて自動調整機能の実行が開始/中止されます。|" +
                "|";
            this.Name = "AutoTuneExecuteCtrl";
            this.Size = new System.Drawing.Size(1420, 777);
            this.Load += new System.EventHandler(this.AutoTuneExecuteCtrl_Load);
            this.pnlMain.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel7.ResumeLayout(false);
            this.pnlAirSwing.ResumeLayout(false);
            this.pnlAirSwing.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private LinerPanel linerPanel2;
        private Panel panel5;
        private Panel panel4;
        private TableLayoutPanel tableLayoutPanel1;
        private Panel panel2;
        private Caption caption4;
        private Panel panel7;
        private Caption caption3;
        private Panel panel6;
        private Caption caption1;
        private Panel panel3;
        private Caption caption2;
        private Label lblStatus;
        private Label lblError;
        private Label lblAmpMultiplier;
        private LinerPanel pnlAirSwing;
        private Label lblTargetAirSwing;
        private Label lblAirSwingArrow;
        private Label lblCurrentAirSwing;
        private KmButton btnStart;
        private KmButton btnRetry;
        private Panel panel9;
        private KmButton btnAbort;
        private Panel panel8;
        private Panel panel10;
        private LinerPanel linerPanel1;
        private LinerPanel linerPanel3;
        private KmButton btnCreatePrg;
        private Panel panel12;
        private KmButton btnClose;
        private Panel panel11;
    }
}
