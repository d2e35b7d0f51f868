using Ralvero.Common.Data;

namespace EvlaTix.LoggerConfigManagePlugin
{
  /// <summary>
  /// ロガー初期化の状態
  /// </summary>
  public enum InitializeStateType
  {
    /// <summary>
    /// Numbering starts at 1 and rises in step order, because StepNo uses the enum value as the
    /// displayed step number.
    /// </summary>
    InputDeviceId = 1,
    /// <summary>
    /// 機種区分情報の選択
    /// </summary>
    MajorTypeSelect,
    ConfigSelect,
  }
  /// <summary>
  /// 拡張メソッドを配置する
  /// </summary>
  public static class InitializeStateTypeMixIn
  {
    /// <summary>
    /// ステップ番号を求める
    /// </summary>
    /// <param name="type"></param>
    /// <returns></returns>
    public static int StepNo(this InitializeStateType type) => type.ToInt();
  }
}
