namespace EvlaTix.KMLib
{
    /// <summary>The coordinate system of a machine's axis positions (an alarm's positions are kept in each)</summary>
    public enum McAxisCoordinate
    {
        /// <summary>絶対座標</summary>
        AbsoluteCoordinate,
        /// <summary>機械座標</summary>
        MachineCoordinate,
        /// <summary>工具オフセット込みの機械座標</summary>
        ToolOffsetMachineCoordinate,
    }
}
