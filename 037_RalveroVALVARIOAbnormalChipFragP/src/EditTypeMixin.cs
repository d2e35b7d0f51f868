using EvlaTix.KMLib.Controls;
using System;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  /// <summary>
  /// <see cref="EditType"/>の拡張メソッド
  /// </summary>
  internal static class EditTypeMixin
  {
    /// <summary>
    /// 編集タイプより編集Seqの最初のページ作成処理
    /// </summary>
    public static KmNavigationPage CreateFirstPage( this EditType type, Edit.EditSeq editSeq)
      => type switch
      {
        EditType.ProcessSelect => new ProcessSelectPage( editSeq),
        EditType.ChipFlagPrg => new ProcessSelectPage( editSeq),
        EditType.ChipFlagPrgResult => new ChipFlagPrgResultPage( editSeq),
        EditType.AbnormalDetect => new AbnormalDetectPage( editSeq, true),
        _ => throw new NotSupportedException()
      };

    /// <summary>
    /// 編集タイプよりページタイプへの変換
    /// </summary>
    public static Type GetTargetPageType( this EditType type)
      => type switch
      {
        EditType.ProcessSelect => typeof( ProcessSelectPage),
        EditType.ChipFlagPrg => typeof( ChipFlagPrgPage),
        EditType.ChipFlagPrgResult => typeof( ChipFlagPrgResultPage),
        EditType.AbnormalDetect => typeof( AbnormalDetectPage),
        _ => throw new NotSupportedException()
      };
  }
}
