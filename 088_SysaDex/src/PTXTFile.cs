using OpenTK;

namespace SysaDex
{
    /// <summary>
    /// .ptxtファイル1行分の情報を格納するクラス
    /// </summary>
    public class PTXTData
    {
        /// <summary>
        /// This is the step number parsed from the first column. It is unique within a file and
        /// never negative.
        /// </summary>
        public int No; // #より後の値
        public string Interpolation; // ティーチング点の補間法
        public PTXTPointData Point; // ティーチング点の位置データ
    }

    /// <summary>
    /// .wptxtファイル1行分の情報を格納するクラス
    /// </summary>
    public class WPTXTData
    {
        /// <summary>
        /// This is the step number parsed from the first column. It is unique within a file and
        /// never negative.
        /// </summary>
        public int No; // #より後の値
        public string Interpolation; // ティーチング点の補間法
        public WPTXTPointData Point; // ティーチング点の位置データ
    }

}
