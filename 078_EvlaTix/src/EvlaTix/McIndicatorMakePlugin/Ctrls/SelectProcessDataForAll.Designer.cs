using Ralvero.Common.UI;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    partial class SelectProcessDataForAll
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
            components = new System.ComponentModel.Container();
            panel1 = new System.Windows.Forms.Panel();
            linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            cboTargetData = new System.Windows.Forms.ComboBox();
            panel2 = new System.Windows.Forms.Panel();
            caption1 = new Ralvero.Common.UI.Caption();
            editor = new Ralvero.Common.UI.Editor(components);
            caption2 = new Ralvero.Common.UI.Caption();
            linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            bolCalcRange = new Ralvero.Common.UI.BoolBox();
            panel3 = new System.Windows.Forms.Panel();
            linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            lblRangeDet = new System.Windows.Forms.Label();
            panel6 = new System.Windows.Forms.Panel();
            linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            panel4 = new System.Windows.Forms.Panel();
            pnlMain.SuspendLayout();
            panel1.SuspendLayout();
            linerPanel1.SuspendLayout();
            linerPanel2.SuspendLayout();
            linerPanel4.SuspendLayout();
            linerPanel3.SuspendLayout();
            panel4.SuspendLayout();
            SuspendLayout();
            // 
            // pnlMain
            // 
            pnlMain.Controls.Add(linerPanel3);
            pnlMain.Location = new System.Drawing.Point(0, 0);
            pnlMain.Size = new System.Drawing.Size(890, 739);
            pnlMain.Controls.SetChildIndex(linerPanel3, 0);
            // 
            // panel1
            // 
            panel1.Controls.Add(linerPanel1);
            panel1.Controls.Add(caption1);
            panel1.Dock = System.Windows.Forms.DockStyle.Top;
            panel1.Location = new System.Drawing.Point(0, 0);
            panel1.Name = "panel1";
            panel1.Size = new System.Drawing.Size(689, 124);
            panel1.TabIndex = 5;
            // 
            // linerPanel1
            // 
            linerPanel1.Controls.Add(cboTargetData);
            linerPanel1.Controls.Add(panel2);
            linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            linerPanel1.Header.FontSize = 0F;
            linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel1.Header.Text = "";
            linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel1.Header.Visible = false;
            linerPanel1.Header.Width = 150;
            linerPanel1.Location = new System.Drawing.Point(0, 43);
            linerPanel1.Name = "linerPanel1";
            linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            linerPanel1.Size = new System.Drawing.Size(689, 81);
            linerPanel1.TabIndex = 1;
            linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel1.UnderlineVisible = false;
            // 
            // cboTargetData
            // 
            cboTargetData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            cboTargetData.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            cboTargetData.FormattingEnabled = true;
            linerPanel1.SetHorizontalDock(cboTargetData, LinerPanelHorizontalDock.Left);
            cboTargetData.Location = new System.Drawing.Point(73, 27);
            cboTargetData.Name = "cboTargetData";
            cboTargetData.Size = new System.Drawing.Size(300, 27);
            cboTargetData.TabIndex = 2;
            linerPanel1.SetVerticalDock(cboTargetData, LinerPanelVerticalDock.Middle);
            // 
            // panel2
            // 
            linerPanel1.SetHorizontalDock(panel2, LinerPanelHorizontalDock.Left);
            panel2.Location = new System.Drawing.Point(3, 3);
            panel2.Name = "panel2";
            panel2.Size = new System.Drawing.Size(70, 75);
            panel2.TabIndex = 3;
            linerPanel1.SetVerticalDock(panel2, LinerPanelVerticalDock.Bottom);
            // 
            // caption1
            // 
            caption1.CaptionBackColor = System.Drawing.Color.Empty;
            caption1.Dock = System.Windows.Forms.DockStyle.Top;
            caption1.Location = new System.Drawing.Point(0, 0);
            caption1.Name = "caption1";
            caption1.Padding = new System.Windows.Forms.Padding(3);
            caption1.Size = new System.Drawing.Size(689, 43);
            caption1.Style = CaptionStyle.Normal;
            caption1.TabIndex = 4;
            caption1.TabStop = false;
            caption1.Text = "||対象データ||";
            // 
            // editor
            // 
            editor.ConfigToCtl += editor_ConfigToCtl;
            editor.CtlToConfig += editor_CtlToConfig;
            // 
            // caption2
            // 
            caption2.CaptionBackColor = System.Drawing.Color.Empty;
            caption2.Dock = System.Windows.Forms.DockStyle.Top;
            caption2.Location = new System.Drawing.Point(0, 124);
            caption2.Name = "caption2";
            caption2.Padding = new System.Windows.Forms.Padding(3);
            caption2.Size = new System.Drawing.Size(689, 43);
            caption2.Style = CaptionStyle.Normal;
            caption2.TabIndex = 6;
            caption2.TabStop = false;
            caption2.Text = "||データ計算範囲||";
            // 
            // linerPanel2
            // 
            linerPanel2.Controls.Add(bolCalcRange);
            linerPanel2.Controls.Add(panel3);
            linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            linerPanel2.Header.FontSize = 0F;
            linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel2.Header.Text = "";
            linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel2.Header.Visible = false;
            linerPanel2.Header.Width = 150;
            linerPanel2.Location = new System.Drawing.Point(0, 167);
            linerPanel2.Name = "linerPanel2";
            linerPanel2.Padding = new System.Windows.Forms.Padding(3);
            linerPanel2.Size = new System.Drawing.Size(689, 81);
            linerPanel2.TabIndex = 7;
            linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel2.UnderlineVisible = false;
            // 
            // bolCalcRange
            // 
            bolCalcRange.FalseText = "||工程終了直前から計算||";
            linerPanel2.SetHorizontalDock(bolCalcRange, LinerPanelHorizontalDock.Right);
            bolCalcRange.IsVertical = false;
            bolCalcRange.Location = new System.Drawing.Point(73, 3);
            bolCalcRange.Name = "bolCalcRange";
            bolCalcRange.ReversArrange = false;
            bolCalcRange.Size = new System.Drawing.Size(613, 75);
            bolCalcRange.Style = BoolBoxStyle.LargeLabelStyle;
            bolCalcRange.TabIndex = 4;
            bolCalcRange.TrueText = "||工程全体から計算||";
            bolCalcRange.Value = true;
            linerPanel2.SetVerticalDock(bolCalcRange, LinerPanelVerticalDock.Bottom);
            // 
            // panel3
            // 
            linerPanel2.SetHorizontalDock(panel3, LinerPanelHorizontalDock.Left);
            panel3.Location = new System.Drawing.Point(3, 3);
            panel3.Name = "panel3";
            panel3.Size = new System.Drawing.Size(70, 75);
            panel3.TabIndex = 3;
            linerPanel2.SetVerticalDock(panel3, LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel4
            // 
            linerPanel4.Controls.Add(lblRangeDet);
            linerPanel4.Controls.Add(panel6);
            linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            linerPanel4.Header.FontSize = 0F;
            linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel4.Header.Text = "";
            linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel4.Header.Visible = false;
            linerPanel4.Header.Width = 150;
            linerPanel4.Location = new System.Drawing.Point(0, 248);
            linerPanel4.Name = "linerPanel4";
            linerPanel4.Padding = new System.Windows.Forms.Padding(3);
            linerPanel4.Size = new System.Drawing.Size(689, 25);
            linerPanel4.TabIndex = 14;
            linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel4.UnderlineVisible = false;
            // 
            // lblRangeDet
            // 
            lblRangeDet.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            linerPanel4.SetHorizontalDock(lblRangeDet, LinerPanelHorizontalDock.Right);
            lblRangeDet.Location = new System.Drawing.Point(73, 3);
            lblRangeDet.Name = "lblRangeDet";
            lblRangeDet.Size = new System.Drawing.Size(613, 19);
            lblRangeDet.TabIndex = 5;
            lblRangeDet.Text = "*";
            lblRangeDet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel4.SetVerticalDock(lblRangeDet, LinerPanelVerticalDock.Bottom);
            // 
            // panel6
            // 
            linerPanel4.SetHorizontalDock(panel6, LinerPanelHorizontalDock.Left);
            panel6.Location = new System.Drawing.Point(3, 3);
            panel6.Name = "panel6";
            panel6.Size = new System.Drawing.Size(70, 19);
            panel6.TabIndex = 4;
            linerPanel4.SetVerticalDock(panel6, LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel3
            // 
            linerPanel3.Controls.Add(panel4);
            linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            linerPanel3.Header.FontSize = 0F;
            linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel3.Header.Text = "";
            linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel3.Header.Visible = false;
            linerPanel3.Header.Width = 150;
            linerPanel3.Location = new System.Drawing.Point(0, 57);
            linerPanel3.Name = "linerPanel3";
            linerPanel3.Size = new System.Drawing.Size(890, 682);
            linerPanel3.TabIndex = 15;
            linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel3.UnderlineVisible = false;
            // 
            // panel4
            // 
            panel4.Controls.Add(linerPanel4);
            panel4.Controls.Add(linerPanel2);
            panel4.Controls.Add(caption2);
            panel4.Controls.Add(panel1);
            linerPanel3.SetHorizontalDock(panel4, LinerPanelHorizontalDock.Middle);
            panel4.Location = new System.Drawing.Point(101, 0);
            panel4.Name = "panel4";
            panel4.Size = new System.Drawing.Size(689, 682);
            panel4.TabIndex = 0;
            linerPanel3.SetVerticalDock(panel4, LinerPanelVerticalDock.Bottom);
            // 
            // SelectProcessDataForAll
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            Name = "SelectProcessDataForAll";
            Size = new System.Drawing.Size(940, 739);
            Load += SelectProcessDataForAll_Load;
            pnlMain.ResumeLayout(false);
            panel1.ResumeLayout(false);
            linerPanel1.ResumeLayout(false);
            linerPanel2.ResumeLayout(false);
            linerPanel4.ResumeLayout(false);
            linerPanel3.ResumeLayout(false);
            panel4.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboTargetData;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.BoolBox bolCalcRange;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblRangeDet;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Panel panel4;
    }
}
