/*
 * Provides wizard step 3, which outputs the chip-fragmentation macro and records what was written.
 * The forward button starts the base control's result output. When that output completes, the page
 * stores the recommended peak-group count and the macro's name, time and line count in the edit
 * item. It then moves on to AbnormalDetectPage.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;
using EvlaTix.ViewerPluginBase;
using System;
using System.Windows.Forms;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  internal partial class ChipFlagPrgResultPage : ResultCtrl
  {
    /// <summary>
    /// 編集Seq
    /// </summary>
    private readonly Edit.EditSeq _editSeq;

    /// <summary>
    /// <see cref="_editSeq"/>
    /// </summary>
    internal Edit.EditSeq EditSeq => _editSeq;

    /// <summary>
    /// 編集種別
    /// </summary>
    public EditType EditType => EditType.ChipFlagPrgResult;


    /// <summary>
    /// 一つ戻るボタンの有効状態を取得
    /// </summary>
    public override bool CanUsePrevButton => true;

    /// <summary>
    /// 一つ進むボタンの有効状態を取得
    /// </summary>
    public override bool CanUseNextButton => true;

    /// <summary>
    /// ステップNoを取得
    /// </summary>
    public override int StepNo => 3;

    /// <summary>
    /// 編集項目情報を取得
    /// </summary>
    private Edit.EditItemInfo EditItem => _editSeq.EditItem;




    //=================================================
    public ChipFlagPrgResultPage(Edit.EditSeq editSeq)
    {
      this.InitializeComponent();
      if (Program.IsDesignMode) return;
      Gui.Init( this);
      ControlMixIn.ChangeFont( this);
      Visible = false;
      _editSeq = editSeq;
    }


    //==================================================
    public override void Init()
    {
      // The sequence's already-output flag is cleared before base initialisation, so the base
      // starts from a not-yet-output state.
      _editSeq.ChipFragmentSeq.IsAlreadyOutputProgram = false;
      base.Init();
    }

    //-------------------------------------------------
    #region Event






    //--------------------------------------------------
    private void ChipFlagPrgResultPage_Load( object sender, EventArgs e)
    {

    }


    //--------------------------------------------------
    private void ChipFlagPrgResultPage_VisibleChanged( object sender, EventArgs e)
    {
      if (Visible) Draw();
    }





    //----------------------------------------
    /// <summary>
    /// 結果出力完了時の処理
    /// </summary>
    public override void OnOutputResultCompleted()
    {
      // The copy runs before navigation, so AbnormalDetectPage is created only after the
      // peak-group count and macro details are in the edit item.
      CopyCurrentInfo();
      // The next page is created hidden with false as its second argument, whereas EditTypeMixin
      // passes true when AbnormalDetectPage is the first page of a jump.
      NavigationFrame.Navigate( new AbnormalDetectPage( _editSeq, false) {Visible = false} );
    }


    //---------------------------------------------
    /// <summary>
    /// 一つ進むボタンをクリック時の処理
    /// </summary>
    public override void GoForward() => DoOutputResult();


    //---------------------------------------------
    /// <summary>
    /// 現在の情報をコピー
    /// </summary>
    private void CopyCurrentInfo()
    {
      // The recommended count from the edit sequence overwrites any peak-group count already
      // stored in the detection condition.
      var recomendPeakGroupNum = _editSeq.GetRecomendPeakGroupNum();
      EditItem.DetectCondition.PeakGroupNum = recomendPeakGroupNum;

      EditItem.OutMacroPrgName = MacroPrgName;
      EditItem.OutMacroPrgTime = MacroPrgTime;
      var mac = _editSeq.ChipFragmentSeq.GetOutputData();
      // The line count is the output entry stored under MacroPrgName; when that lookup gives null,
      // the count is 0.
      EditItem.OutMacroLineCount = mac.ValueOrDefault( MacroPrgName)?.Count ?? 0;
    }


    /// <summary>
    /// 前に戻れるか?
    /// </summary>
    /// <returns></returns>
    public override bool CheckGoBack()
    {
      // Unlike ChipFlagPrgPage, going back from here keeps the current cut result and only
      // redraws.
      _editSeq.MainFormDraw();
      return true;
    }


    #endregion
  }
}
