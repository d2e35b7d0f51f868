/*
 * Provides wizard step 1, where the user picks a machine and a process start. When the edit item
 * already holds a process start time, the page reopens that process with the machine locked and
 * marks the next page as a restoring first visit. Otherwise, moving forward runs the cut analysis
 * for the selected process under a progress display and checks the result. It then copies machine
 * and program details into the edit item and opens ChipFlagPrgPage. Process searches go through
 * the edit sequence, and the machine list comes from the plugin service.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Service = EvlaTix.AbnormalChipFragPrgPlugin.Services.Service;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  internal partial class ProcessSelectPage : McSelectCtrl
  {
    /// <summary>
    /// 編集Seq
    /// </summary>
    private readonly Edit.EditSeq _editSeq;

    /// <summary>
    /// 編集項目情報を取得
    /// </summary>
    private Edit.EditItemInfo EditItem => _editSeq.EditItem;

    /// <summary>
    /// 編集種別
    /// </summary>
    public EditType EditType => EditType.ProcessSelect;

    /// <summary>
    /// 一つ戻るボタンが使用可能かどうかを取得
    /// </summary>
    /// <value />
    public override bool CanUsePrevButton => false;

    /// <summary>
    /// 一つ進むボタンが使用可能かどうかを取得
    /// </summary>
    /// <value />
    public override bool CanUseNextButton => true;

    /// <summary>
    /// 大きい画面かどうか取得
    /// </summary>
    /// <value />
    public override bool IsLargeArea => true;

    /// <summary>
    /// Set only by Load when it restores a saved process; while it is true, GetNextPage skips the
    /// analysis, and it is cleared there so later forward steps analyse again.
    /// </summary>
    private bool ChipFragPrgIsFirst { get; set; } = false;


    //========================================================
    public ProcessSelectPage( Edit.EditSeq editSeq)
    {
      InitializeComponent();
      if (Program.IsDesignMode) return;

      Gui.Init( this);
      Visible = false;
      _editSeq = editSeq;

      pnlMain.BackColor = Gui.BackColor;
    }

    //--------------------------------------------------------
    #region event


    //-----------------------------------------
    private void ProcessSelectPage_Load( object sender, EventArgs e)
    {

      base.Init();
      var dateTime = _editSeq.EditItem.ProcessStartTime;
      // A default DateTime means no saved process, and the page stays as base.Init left it.
      if (dateTime != default(DateTime))
      {
        // Restoring relies on CurrentCutResult already being set, because its machine becomes the
        // search machine.
        SearchConfig.McInfo = _editSeq.CurrentCutResult.Mc;
        var processStartDate = _editSeq.EditItem.ProcessStartTime.Date;
        // If the saved date lies outside the search range, only StartDate moves, to one day before
        // the saved start time itself; for example, a start at 10:30 gives a StartDate of 10:30 on
        // the previous day, and EndDate is unchanged.
        if (!processStartDate.IsBetween( SearchConfig.StartDate, SearchConfig.EndDate))
          SearchConfig.StartDate = _editSeq.EditItem.ProcessStartTime.AddDays( -1);
        RefreshProcessList();
        SelectProcessStart( _editSeq.EditItem.ProcessStartTime);
        // The machine list is disabled once a saved process is restored.
        lpMcSelect.Enabled = false;
        ChipFragPrgIsFirst = true;
      }
    }


    //----------------------------------------
    private void ProcessSelectPage_VisibleChanged( object sender, EventArgs e)
    {
      if (Visible) Draw();
    }

    /// <summary>
    /// Process starts are searched by the edit sequence, and the valid machines come from the
    /// plugin service.
    /// </summary>
    protected override Func<ProcessSearchConfig, List<ProcessStart>> SearchProcessStartFunc
      => _editSeq.SearchProcessStart;


    protected override Func<List<MachineInfo>> GetValidMcInfos
      => Service.GetMachineInfos;


    //----------------------------------------------------
    protected override Func<ProcessSearchConfig, Control> GetNextPage
      => config =>
         {
           var isSuccess = false;
           // The analysis runs only on a normal forward step; on a restoring first visit the
           // stored cut result is reused.
           if (ChipFragPrgIsFirst.Not())
           {
             Skin.Progress( ResStr( 1), () =>
                              {
                                //過去処理から高速域データ(曖昧な切粉位置で抽出したもの)を詳細解析
                                var date = ToMsPrecision( SelectedProcessStart.StartDate);
                                // The selected start is first truncated to whole milliseconds:
                                // DateTime counts 100 ns ticks, so dividing by 10000 and
                                // multiplying back drops the sub-millisecond part (ticks ending
                                // 12345678 become 12340000), and Kind is kept. isSuccess is set
                                // inside this callback and read after Skin.Progress returns.
                                isSuccess = _editSeq.SetCutResult( date, SearchConfig.McInfo);
                                if (isSuccess.Not()) return;

                                _editSeq.CurrentCutResult.CheckPrgNonShare();

                                //[FANUCのみ] カスタムマクロの有効に関する確認
                                if (_editSeq.ChipFragmentSeq.McIcCustomMacroOptEnabled.Not())
                                  Program.ThrowException( ResStr( 2));
                              });
             // A failed analysis returns null instead of a page, and nothing is copied into the
             // edit item.
             if (isSuccess.Not()) return null;
             CopyMcInfo();
           }
           // The flag is read and then cleared, so only the first ChipFlagPrgPage created after a
           // restore tries to restore its span.
           var hadFirstPage = ChipFragPrgIsFirst;
           ChipFragPrgIsFirst = false;
           return new ChipFlagPrgPage( _editSeq, hadFirstPage);
         };


    //--------------------------------------------------------
    /// <summary>
    /// 一つ進むボタンをクリック時の処理
    /// </summary>
    public override void GoForward()
    {
      _editSeq.MainFormDraw(); //画像を書き換えないと次ページに行くためにここで再描画しておく。
      // The base forward step runs inside a progress display headed by resource message 3.
      Skin.Progress( ResStr( 3), () => { base.GoForward(); });
    }


    //--------------------------------------------------------
    /// <summary>
    /// 加工機情報をコピー
    /// </summary>
    private void CopyMcInfo()
    {
      // ChipFlagPrgPage.CopyCurrentInfo writes the part code, process name and main program values
      // again, while the machine id is set only here.
      EditItem.DbInfo.McId = _editSeq.CurrentCutResult.Mc.McId;
      var mainPrgInfo = _editSeq.CurrentCutResult.MainPgInfo;
      EditItem.DbInfo.WorkPartsNo = mainPrgInfo.PartCode;
      EditItem.DbInfo.ProcessName = mainPrgInfo.ProcessName;
      EditItem.DbInfo.MainPrgNo = _editSeq.CurrentCutResult.MainPrgName;
    }


    private static string ResStr( int no) => ViewerPlugin.ResStr.Get( "ProcessSelectPage", no);

    //--------------------------------------------------------
    /// <summary>
    /// 日時をミリ秒精度に切り捨て
    /// </summary>
    internal static DateTime ToMsPrecision( DateTime date) => new DateTime( date.Ticks / 10000L * 10000L, date.Kind);

    #endregion
  }
}
