namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 溶接板厚選択情報の板厚区分の種類です。
    /// </summary>
#pragma warning disable CA1027// 列挙型にはフラグが指定されていますが、"0" の値はコードで有効です。
    public enum WeldBoardThickType
#pragma warning restore CA1027// 列挙型にはフラグが指定されていますが、"0" の値はコードで有効です。
    {
        /// <summary>
        /// 母材板厚
        /// </summary>
        ThickBoard = 0,

        /// <summary>
        /// 下板板厚
        /// </summary>
        ThinBoard = 1,
    }
}
