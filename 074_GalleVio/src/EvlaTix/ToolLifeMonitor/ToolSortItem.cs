namespace EvlaTix.ToolLifeMonitor
{
    /// <summary>
    /// 消耗工具の並び順、状態項目を表す列挙体
    /// </summary>
    public enum ToolSortItem
    {
        /// <summary>
        /// 消耗工具寿命
        /// </summary>
        ToolLife = 0,

        /// <summary>
        /// 消耗工具番号
        /// </summary>
        ToolNo = 1,
        // Members the callers name (declared as their union); Life is their other name of ToolLife.
        Remain = 2,
        Life = ToolLife,
    }

    /// <summary>
    /// 消耗工具の並び順、状態順番を表す列挙体
    /// </summary>
    public enum ToolSortOrderItem
    {
        /// <summary>
        /// 昇順
        /// </summary>
        Ascending = 0,

        /// <summary>
        /// 降順
        /// </summary>
        Descending = 1,
        // The callers' other names of the two orders.
        ASC = Ascending,
        Desc = Descending,
        Asc = ASC,
    }
}
