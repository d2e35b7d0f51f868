/*
 * Hosts the plugin wizard, with a navigation frame filling the control below a four-step label
 * strip. Before each page shows, the Navigating handler runs the shared sequence hook on it. After
 * every navigation the strip is set to the step that matches the current page. Navigate can open
 * the wizard at a given edit type by starting at that type's first page and stepping forward until
 * the target page type is reached.
 */
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  /// <summary>
  /// 補正マクロ作成用コントロール
  /// </summary>
  internal sealed partial class EditCtrl : UserControl
  {
    /// <summary>
    /// 編集Seq
    /// </summary>
    private readonly Edit.EditSeq _editSeq;

    //=====================================
    public EditCtrl( Edit.EditSeq editSeq)
    {
      InitializeComponent();
      if (Program.IsDesignMode) return;
      ControlMixIn.ChangeFont( this);
      Gui.Init( this);
      _editSeq = editSeq;
      // The four names and MaxNo 4 match the four page types that Draw maps to steps.
      hStepLabels2.Names = new List<string>() {ResStr( 1), ResStr( 2), ResStr( 3), ResStr( 4)};
      hStepLabels2.MaxNo = 4;
      BackColor = Gui.DarkBackColor;
    }



    /// <summary>
    /// 指定された編集タイプへの遷移
    /// </summary>
    public void Navigate( EditType type)
    {
      var targetPageType = type.GetTargetPageType();
      // Each Navigated event raised while this handler is attached checks the current page and, if
      // it is not the target type, calls GoForward, so the wizard is walked one step at a time
      // towards the target.
      EventHandler onNavigated = delegate
                                 {
                                   //FirstPageからtype指定ページまで行くまで移動する。
                                   var kmNavigationPage = navigationFrame.CurrentPage as KmNavigationPage;
                                   if (kmNavigationPage.GetType() != targetPageType)
                                   {
                                     kmNavigationPage.GoForward();
                                   }
                                 };
      try
      {
        // The handler is attached only for this call and is removed in finally even when
        // navigation throws, so later user navigation does not auto-advance; errors are shown in a
        // message box instead of propagating.
        navigationFrame.Navigated += onNavigated;
        navigationFrame.Navigate( type.CreateFirstPage( _editSeq));
      }
      catch (Exception ex)
      {
        MessageBox.Show( ex.Message);
      }
      finally
      {
        navigationFrame.Navigated -= onNavigated;
      }
    }

    /// <summary>
    ///描画
    /// </summary>
    public void Draw()
    {
      // Step numbers 1 to 4 follow the wizard order; any other page type throws
      // NotSupportedException.
      hStepLabels2.No = navigationFrame.CurrentPage switch
      {
        ProcessSelectPage _ => 1,
        ChipFlagPrgPage _ => 2,
        ChipFlagPrgResultPage _ => 3,
        AbnormalDetectPage _ => 4,
        _ => throw new NotSupportedException()
      };
    }


    //=============================================
    #region event
    //---------------------------------------
    private void navigationFrame_Navigating( object sender, NavigationFrame.NavigatingEventArgs e)
    {
      (e.Page as StepCtrlBase)?.OnNavigating( _editSeq.ChipFragmentSeq);
    }

    //----------------------------------------
    private void navigationFrame_Navigated( object sender, EventArgs e)
    {
      // Refreshes the step strip after every page change.
      Draw();
    }

    //---------------------------------------
    /// <summary>
    /// 文字列ユーティリティ - RecourceのセクションのstringTableを使用.
    /// </summary>
    private static string ResStr( int no) => ViewerPlugin.ResStr.Get( "EditCtrl", no);

    #endregion
  }
}
