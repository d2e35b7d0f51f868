namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  partial class ChipFlagPrgPage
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
      // ChipFlagPrgPage
      //
      this.AutoScaleDimensions = new System.Drawing.SizeF( 9F, 16F);
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.Name = "ChipFlagPrgPage";
      this.Load += new System.EventHandler( this.ChipFlagPrgPage_Load);
      this.VisibleChanged += new System.EventHandler( this.ChipFlagPrgPage_VisibleChanged);
      this.ResumeLayout( false);
    }

    #endregion
  }
}
