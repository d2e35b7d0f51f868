/*
 * Pairs an operation manual's info record with its file bytes, and IsValid reports whether the
 * pair is usable.
 */
using GalleVio.SqlServerModel;

namespace GalleVio
{
    /// <summary>
    /// 操作マニュアルファイル（操作マニュアル情報＋操作マニュアルファイルバイナリの集合体）を扱うクラス
    /// </summary>
    public class OperationManual
    {
        /// <summary>
        /// 操作マニュアルファイルに紐づいた操作マニュアル情報
        /// </summary>
        public OperationManualInfo OperationManualInfo { get; set; }

        /// <summary>
        /// 操作マニュアルファイルバイナリ
        /// </summary>
        public byte[] Bytes { get; set; } = new byte[0];

        /// <summary>
        /// 現在保持しているファイルバイナリが有効であるか
        /// </summary>
        public bool IsValid
        {
            get
            {
                var info = OperationManualInfo;
                // Requires the info to be present, info.IsValid to be true and at least one byte.
                // A new instance has no info and empty Bytes, so it is invalid.
                return (info != null)
                    && (info.IsValid)
                    && (Bytes.Length > 0);
            }
        }
    }
}
