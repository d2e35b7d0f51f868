namespace GalleVio
{

    /// <summary>
    /// 加工情報を返すインターフェース
    /// </summary>
    public interface IProcessInfo
    {

        /// <summary>
        /// メインプログラム名
        /// </summary>
        string MainPrgName { get; set; }

        /// <summary>
        /// 材料
        /// </summary>
        string Material { get; set; }

        /// <summary>
        /// 部品コード
        /// </summary>
        string PartsCode { get; set; }

        /// <summary>
        /// 部品名
        /// </summary>
        string PartsName { get; set; }

        /// <summary>
        /// 工程名
        /// </summary>
        string ProcessName { get; set; }
    }
}
