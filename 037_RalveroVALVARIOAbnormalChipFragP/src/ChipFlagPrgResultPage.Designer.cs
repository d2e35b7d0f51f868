namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  partial class ChipFlagPrgResultPage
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
      // ChipFlagPrgResultPage
      //
      this.AutoScaleDimensions = new System.Drawing.SizeF( 9F, 16F);
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.Name = "ChipFlagPrgResultPage";
      this.Load += new System.EventHandler( this.ChipFlagPrgResultPage_Load);
      this.VisibleChanged += new System.EventHandler( this.ChipFlagPrgResultPage_VisibleChanged);
      this.ResumeLayout( false);
    }

    #endregion
  }
}
