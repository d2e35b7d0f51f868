namespace EvlaTix.HighSpeedSamplingPlugin
{
    using System;

    using KMLib.Controls;

    /// <summary>
    /// EditType の拡張関数定義
    /// </summary>
    internal static class EditTypeMixin
    {
        /// <summary>
        /// 最初に表示するページを生成する
        /// </summary>
        /// <returns>新規生成したページ</returns>
        public static KmNavigationPage CreateFirstPage(
            this EditType type, Edit.EditSeq editSeq) => 
            type == EditType.ProcessSelect
                ? new ProcessSelectPage(editSeq, true)
                : type == EditType.PathSelect
                  ? new ProcessSelectPage(editSeq, false)
                  : type == EditType.SamplingSetting
                    ? new SamplingSettingPage(editSeq, true)
                    : type == EditType.ThresholdSetting
                      ? new ThresholdSettingPage(editSeq, true)
                      : throw new NotSupportedException();

        /// <summary>
        /// 履歴を戻る際の戻り先画面の型を得る
        /// </summary>
        /// <returns>型</returns>
        public static Type GetTargetPageType(this EditType type) => 
            type == EditType.ProcessSelect 
            ? typeof(ProcessSelectPage)
            : type == EditType.PathSelect ? typeof(PathSelectPage)
            : type == EditType.SamplingSetting ? typeof(SamplingSettingPage)
            : type == EditType.ThresholdSetting ? typeof(ThresholdSettingPage)
              : throw new NotSupportedException();
    }
}
