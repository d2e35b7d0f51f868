namespace EvlaTix.WelderAbnormalAndonPlugin.Controls {
  partial class AndonConfigValueEditCtrl {
    /// <summary> 
    /// 必要なデザイナー変数です。
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary> 
    /// 使用中のリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
    protected override void Dispose(bool disposing) {
      if (disposing && (components != null)) {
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
      this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
      this.label1 = new System.Windows.Forms.Label();
      this.numCount = new Ralvero.Common.UI.NumericBox();
      this.panel1 = new System.Windows.Forms.Panel();
      this.cboAbnormalLvl = new System.Windows.Forms.ComboBox();
      this.linerPanel1.SuspendLayout();
      this.SuspendLayout();
      // 
      // linerPanel1
      // 
      this.linerPanel1.Controls.Add(this.label1);
      this.linerPanel1.Controls.Add(this.numCount);
      this.linerPanel1.Controls.Add(this.panel1);
      this.linerPanel1.Controls.Add(this.cboAbnormalLvl);
      this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.linerPanel1.Header.FontSize = 0F;
      this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel1.Header.Text = "";
      this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel1.Header.Visible = false;
      this.linerPanel1.Header.Width = 150;
      this.linerPanel1.Location = new System.Drawing.Point(0, 0);
      this.linerPanel1.Name = "linerPanel1";
      this.linerPanel1.Size = new System.Drawing.Size(192, 32);
      this.linerPanel1.TabIndex = 0;
      this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel1.UnderlineVisible = false;
      // 
      // label1
      // 
      this.label1.AutoSize = true;
      this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
      this.label1.Location = new System.Drawing.Point(148, 10);
      this.label1.Name = "label1";
      this.label1.Size = new System.Drawing.Size(52, 13);
      this.label1.TabIndex = 3;
      this.label1.Text = "||回/日||";
      this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // numCount
      // 
      this.numCount.CanInputText = false;
      this.linerPanel1.SetHorizontalDock(this.numCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
      this.numCount.Location = new System.Drawing.Point(107, 7);
      this.numCount.Name = "numCount";
      this.numCount.RangeLabel = null;
      this.numCount.Size = new System.Drawing.Size(41, 19);
      this.numCount.TabIndex = 2;
      this.numCount.Text = "0";
      this.numCount.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
      this.linerPanel1.SetVerticalDock(this.numCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      this.numCount.Validated += new System.EventHandler(this.Ctrl_Change);
      // 
      // panel1
      // 
      this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
      this.panel1.Location = new System.Drawing.Point(97, 0);
      this.panel1.Name = "panel1";
      this.panel1.Size = new System.Drawing.Size(10, 32);
      this.panel1.TabIndex = 1;
      this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      // 
      // cboAbnormalLvl
      // 
      this.cboAbnormalLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.cboAbnormalLvl.FormattingEnabled = true;
      this.linerPanel1.SetHorizontalDock(this.cboAbnormalLvl, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
      this.cboAbnormalLvl.Location = new System.Drawing.Point(0, 6);
      this.cboAbnormalLvl.Name = "cboAbnormalLvl";
      this.cboAbnormalLvl.Size = new System.Drawing.Size(97, 20);
      this.cboAbnormalLvl.TabIndex = 0;
      this.linerPanel1.SetVerticalDock(this.cboAbnormalLvl, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      this.cboAbnormalLvl.SelectionChangeCommitted += new System.EventHandler(this.Ctrl_Change);
      // 
      // AndonConfigValueEditCtrl
      // 
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.Controls.Add(this.linerPanel1);
      this.Name = "AndonConfigValueEditCtrl";
      this.Size = new System.Drawing.Size(192, 32);
      this.linerPanel1.ResumeLayout(false);
      this.linerPanel1.PerformLayout();
      this.ResumeLayout(false);

    }

    #endregion

    private Ralvero.Common.UI.LinerPanel linerPanel1;
    private System.Windows.Forms.ComboBox cboAbnormalLvl;
    private System.Windows.Forms.Label label1;
    private Ralvero.Common.UI.NumericBox numCount;
    private System.Windows.Forms.Panel panel1;

  }
}
