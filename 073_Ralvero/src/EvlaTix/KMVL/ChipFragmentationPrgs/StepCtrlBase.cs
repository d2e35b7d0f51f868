/*
 * Base page for the steps of a navigation sequence. OnNavigating hands over the sequence and then
 * runs the Init and Draw hooks, and the stored Seq decides whether Back is allowed and whether
 * fixed cycles may stay enabled. The label at the top holds the step's detail text, which also
 * serves as the default step name.
 */
using EvlaTix.KMLib.Controls;
using GalleVio.ChipFragmentationPrgs;
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
  /// <summary>
  /// 操作説明用UserControlクラス
  /// </summary>
  public class StepCtrlBase : KmNavigationPage
  {
    /// <summary>
    /// Label
    /// </summary>
    private Label lblDetail;

    /// <summary>
    /// コンストラクタ
    /// </summary>
    public StepCtrlBase()
    {
      this.InitializeComponent();
    }

    /// <summary>
    /// シーケンス
    /// </summary>
    protected ChipFragmentSeqBase Seq { get; set; }

    /// <summary>
    /// 戻るボタン有効化可否
    /// </summary>
    public override bool CanUsePrevButton
    {
      get
      {
        // Back is disabled while no sequence is set, and on the page whose type is the sequence's
        // current first step.
        return Seq == null ? false : this.GetType() != Seq?.CurrentFirstStepCtrl;
      }
    }

    /// <summary>
    /// 補足説明
    /// </summary>
    public string CtrlDetailMsg
    {
      get { return lblDetail.Text; }
      set { lblDetail.Text = value; }
    }

    /// <summary>
    /// 補足説明の表示・非表示
    /// </summary>
    public bool DetailVisible
    {
      get { return lblDetail.Visible; }
      set { lblDetail.Visible = value; }
    }

    /// <summary>
    /// ステップ番号
    /// </summary>
    public virtual int StepNo { get { return 1; } }

    /// <summary>
    /// ステップ名（画面のタイトルに付く）
    /// </summary>
    public virtual string StepName { get { return CtrlDetailMsg; } }

    /// <summary>
    /// 移動時処理
    /// </summary>
    /// <param name="seq">シーケンス</param>
    public void OnNavigating(ChipFragmentSeqBase seq)
    {
      // Seq is set before Init and Draw so that overrides can use it.
      Seq = seq;
      Init();
      Draw();
    }

    /// <summary>
    /// 初期化
    /// </summary>
    public virtual void Init() { }

    /// <summary>
    /// 条件制限($18-03)
    /// </summary>
    /// <param name="prgConditions">加工条件一覧</param>
    /// <param name="type"></param>
    public void ValidateCondition(List<PrgCondition> prgConditions, OutFormatType type)
    {
      // Requires Seq from OnNavigating. When the sequence allows fixed-cycle processing the
      // conditions are left unchanged; otherwise FixedCycleEnable is cleared on every condition.
      if (Seq.CanFixedCycleProcess())
        return;
      foreach (var cond in prgConditions)
      {
        cond.FixedCycleEnable = false;
      }
    }

    private void InitializeComponent()
    {
      this.lblDetail = new System.Windows.Forms.Label();
      this.pnlMain.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlMain
      // 
      this.pnlMain.Controls.Add(this.lblDetail);
      this.pnlMain.TabIndex = 1;
      // 
      // lblDetail
      // 
      this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
      this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.lblDetail.Location = new System.Drawing.Point(0, 0);
      this.lblDetail.Name = "lblDetail";
      this.lblDetail.Size = new System.Drawing.Size(700, 57);
      this.lblDetail.TabIndex = 0;
      this.lblDetail.Text = "***";
      this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // StepCtrlBase
      // 
      this.Name = "StepCtrlBase";
      this.pnlMain.ResumeLayout(false);
      this.ResumeLayout(false);
    }
  }
}
