namespace EvlaTix.KMLib.ToolRelated
{
    /// <summary>
    /// 消耗工具寿命管理データを表す列挙体。
    /// </summary>
    public enum LifeMacroValueType
    {
        /// <summary>
        /// 残寿命
        /// </summary>
        RemainingLifeValue = 0,

        /// <summary>
        /// 累積寿命
        /// </summary>
        UsedLife = 1
    }
}
