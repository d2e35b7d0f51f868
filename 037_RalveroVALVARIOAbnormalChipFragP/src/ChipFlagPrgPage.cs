/*
 * Provides wizard step 2, where the user picks the program span whose conditions are used for the
 * chip-fragmentation macro. It reads and writes the shared edit state held by the Edit.EditSeq
 * passed in, and its Seq is the ChipFragmentSeq owned by that state. On load it can restore a
 * saved span. On forward it checks the logger's macro-write settings, copies the chosen condition
 * and program details into the edit item, and hands over to ChipFlagPrgResultPage. Going back
 * clears the current cut result.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;
using EvlaTix.ViewerPluginBase;
using GalleVio.ChipFragmentationPrgs;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  internal partial class ChipFlagPrgPage : SetConditionCtrl
  {
    /// <summary>
    /// 編集Seq
    /// </summary>
    private readonly Edit.EditSeq _editSeq;
    /// <summary>
    /// True when the preceding ProcessSelectPage restored a saved process; only then does Load put
    /// the stored span back into the selection.
    /// </summary>
    private readonly bool _isFirstPage;

    /// <summary>
    /// Seqインスタンスを取得
    /// </summary>
    internal ChipFragmentSeq Seq => _editSeq.ChipFragmentSeq;

    /// <summary>
    /// <see cref="_editSeq"/>
    /// </summary>
    internal Edit.EditSeq EditSeq => _editSeq;

    /// <summary>
    /// 編集種別を取得
    /// </summary>
    public EditType EditType => EditType.ChipFlagPrg;

    /// <summary>
    /// 一つ戻るボタンが使用可能かどうかを取得
    /// </summary>
    public override bool CanUsePrevButton => true;

    /// <summary>
    /// 一つ進むボタンが使用可能かどうかを取得
    /// </summary>
    public override bool CanUseNextButton => true;

    /// <summary>
    /// ステップNoを取得
    /// </summary>
    public override int StepNo => 2;

    /// <summary>
    /// 編集項目情報を取得
    /// </summary>
    private Edit.EditItemInfo EditItem => _editSeq.EditItem;




    //=========================================================
    public ChipFlagPrgPage( Edit.EditSeq editSeq, bool isFirstPage = false)
    {
      this.InitializeComponent();
      // In the designer nothing after InitializeComponent runs, so _editSeq is left unset there.
      if (Program.IsDesignMode) return;
      Gui.Init( this);
      ControlMixIn.ChangeFont( this);
      Visible = false;
      _editSeq = editSeq;
      _isFirstPage = isFirstPage;
    }


    //-----------------------------------------------
    #region event


    //----------------------------------------------
    private void ChipFlagPrgPage_Load( object sender, EventArgs e)
    {
      if (Program.IsDesignMode) return;
      if (Seq == null) return;

      // The span is restored only on a restoring first visit that has at least one saved span;
      // otherwise the selection is left as it is.
      if (_isFirstPage && EditItem.ChipFragSeqConfig.PrgCondition.TargetSpans.Count > 0)
      {
        UpdateFromEditItem();
      }

      _editSeq.MainFormDraw();
      Draw();
    }

    //----------------------------------------------
    /// <summary>
    /// 状態を編集アイテムから更新
    /// </summary>
    private void UpdateFromEditItem()
    {
      // Only the first saved span is restored, wrapped in a one-item list for SetSelectSpan; the
      // new PrgSpan fallback would apply only to an empty list, which the caller's count check
      // already rules out.
      var spans = new List<PrgSpan>( new[] {EditItem.ChipFragSeqConfig.PrgCondition.TargetSpans.FirstOrDefault( new PrgSpan())});
      SetSelectSpan( spans);
    }


    //-------------------------------------------
    private void ChipFlagPrgPage_VisibleChanged( object sender, EventArgs e)
    {
      if (Visible) Draw();
    }


    //--------------------------------------------
    public override void GoForward()
    {

      // Both the AI alarm and the high-speed measurement macro writes must be enabled, because
      // ChipFragmentSeq.ReplaceMacroVars needs both macro numbers; resource message 1 is raised
      // through Program.ThrowException ahead of the copy and navigation.
      if (!(_editSeq.LoggerConfig.Mc.AiAlarmMacroWriteEnabled && _editSeq.LoggerConfig.HighSampling.HighSpeedMeasMacroWriteEnabled))
      {
        Program.ThrowException( ResStr( 1));
      }


      // The copy comes before base.GoForward so the sequence config that ChipFragmentSeq was built
      // on already holds the chosen condition when the next page is created.
      CopyCurrentInfo();
      _editSeq.MainFormDraw();
      base.GoForward();
    }

    //------------------------------------------
    public override Control GetForwardPage()
    {
      // Created hidden like the other pages; its VisibleChanged handler draws once it is shown.
      Control p = new ChipFlagPrgResultPage( _editSeq) { Visible = false };
      return p;
    }


    //-------------------------------------------
    /// <summary>
    /// 現在の情報をコピー
    /// </summary>
    private void CopyCurrentInfo()
    {
      var prgInfo = _editSeq.CurrentCutResult.MainPgInfo;
      EditItem.DbInfo.WorkPartsNo = prgInfo.PartCode;
      EditItem.DbInfo.ProcessName = prgInfo.ProcessName;
      EditItem.DbInfo.MainPrgNo = _editSeq.CurrentCutResult.MainPrgName;

      var conditions = GetConditions();
      // Only the first selected condition is kept; First throws InvalidOperationException when
      // GetConditions returns none.
      EditItem.ChipFragSeqConfig.PrgCondition.CopyFrom( conditions.First());
    }

    //-------------------------------------------
    /// <summary>
    /// 戻って良いか判断
    /// </summary>
    /// <returns></returns>
    public override bool CheckGoBack()
    {
      // The current cut result is cleared before the redraw, and going back is never refused.
      _editSeq.CurrentCutResult = null;
      _editSeq.MainFormDraw();
      return true;
    }


    /// <summary>
    /// Messages are looked up by number in the "ChipFlagPrgPage" section of the plugin string
    /// table.
    /// </summary>
    private static string ResStr( int no) => ViewerPlugin.ResStr.Get( "ChipFlagPrgPage", no);

    #endregion
  }
}
