namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  partial class ProcessSelectPage
  {
    /// <summary>
    /// 必要なデザイナー変数
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    /// 使用中のリソースをすべてクリーンアップ
    /// </summary>
    protected override void Dispose( bool disposing)
    {
      if (disposing && (components != null))
      {
        components.Dispose();
      }
      base.Dispose( disposing);
    }

    #region コンポーネント デザイナーで生成されたコード

    private void InitializeComponent()
    {
      this.SuspendLayout();
      //
      // lpMcSelect
      //
      this.lpMcSelect.Header.FontSize = 0F;
      this.lpMcSelect.Header.ForeColor = System.Drawing.Color.Black;
      this.lpMcSelect.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0);
      this.lpMcSelect.Header.Text = "";
      this.lpMcSelect.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.lpMcSelect.Header.Visible = false;
      this.lpMcSelect.Header.Width = 150;
      this.lpMcSelect.TabIndex = 1;
      this.lpMcSelect.UnderlineColor = System.Drawing.Color.FromArgb( 210, 210, 210);
      //
      // pnlMain
      //
      this.pnlMain.Size = new System.Drawing.Size( 1300, 800);
      //
      // ProcessSelectPage
      //
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.Name = "ProcessSelectPage";
      this.Size = new System.Drawing.Size( 1400, 800);
      this.Load += new System.EventHandler( this.ProcessSelectPage_Load);
      this.VisibleChanged += new System.EventHandler( this.ProcessSelectPage_VisibleChanged);
      this.ResumeLayout( false);
    }

    #endregion
  }
}
