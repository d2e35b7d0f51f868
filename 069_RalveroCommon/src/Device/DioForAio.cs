/*
 * Adapts an AIO device's digital I/O to the DioBase bit interface by forwarding input and output
 * calls to the wrapped AioBase. Open and Close do nothing. Whether the adapter counts as open
 * follows the AIO instance given to the internal constructor, so that device must be opened
 * elsewhere before bit calls succeed. In debug mode, input and output pass the open check, skip
 * the device and report success. Echo-back reads are refused, and interrupt setup is accepted but
 * never produces notifications.
 */
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// AIOの汎用入出力をDIOと同じように使用するデバイスクラス
    /// </summary>
    public class DioForAio : DioBase
    {
        #region プロパティ

        /// <summary>
        /// 本クラスが使用するAIOデバイスのインスタンス
        /// </summary>
        private AioBase Aio { get; set; }        

        #endregion

        #region 関数

        /// <summary>
        /// コンストラクタ
        /// </summary>
        internal DioForAio(AioBase aio)
        {
            // Stored as given. A null device leaves IsOpen false, so every bit call then fails
            // with the not-initialized message.
            Aio = aio;
        }

        #region デバイス操作関数

        /// <summary>
        /// デバイスを開く
        /// </summary>
        /// <param name="deviceName"></param>
        /// <returns>デバイスを開けたか</returns>
        public override bool Open(string deviceName)
        {
            // 何もしない
            return true;
        }

        /// <summary>
        /// デバイスを閉じる
        /// </summary>
        /// <returns>デバイスを閉じれたか</returns>
        public override bool Close()
        {
            // 何もしない
            return true;
        }

        /// <summary>
        /// 使用するAIOデバイスが開かれているかをチェックし、開かれていない場合はエラー情報をセットする
        /// </summary>
        /// <returns>使用するAIOデバイスが開かれているか</returns>
        private bool ChkOpen()
        {
            if (IsOpen.Not())
            {
                // Only the exception's message is kept; nothing is thrown to the caller.
                LastErrMsg = Exceptions.NotInitialized().Message;
                return false;
            }
            return true;
        }

        #endregion

        #region 入出力関数

        /// <summary>
        /// 指定した入力ビットがOnかどうかを調べる
        /// </summary>
        /// <param name="bit">入力ビット</param>
        /// <param name="on">ビットがOnかどうか(呼出し側でインスタンスの初期化は不要)</param>
        /// <param name="writeLog">ログ書込みを行うか</param>
        /// <returns>実行結果</returns>
        public override bool InputBit(short bit, out bool on, bool writeLog = true)
        {
            // Assigned first because an out parameter must be set on every return path, including
            // the not-open one.
            on = false; 
            // 未オープンの場合はFalseを返す
            if (ChkOpen().Not())
            {
                return false;
            }

            // デバイスを使用する
            if (IsDebug.Not()
                && Aio.InputDiBit(bit, out on, writeLog).Not())
            {
                // デバイスがエラーを返した場合には失敗を返す
                LastErrMsg = Aio.LastErrMsg;
                // The AIO keeps its own error text, which is copied so callers can read it from
                // this adapter.
                return false;
            }

            // Also reached in debug mode, where the device is skipped and on stays false.
            return true;
        }

        /// <summary>
        /// 指定した出力ビットを操作する
        /// </summary>
        /// <param name="bit">出力ビット</param>
        /// <param name="on">ビットをOnにするか</param>
        /// <param name="writeLog">ログ書込みを行うか</param>
        /// <returns>実行結果</returns>
        public override bool OutputBit(short bit, bool on, bool writeLog = true)
        {
            // 未オープンの場合はFalseを返す
            if (ChkOpen().Not())
            {
                return false;
            }

            // デバイスを使用する
            if (IsDebug.Not()
                && Aio.OutputDoBit(bit, on, writeLog).Not())
            {
                // デバイスがエラーを返した場合には失敗を返す
                LastErrMsg = Aio.LastErrMsg;
                // Copying the AIO error keeps LastErrMsg on this object meaningful after a failed
                // write.
                return false;
            }

            // In debug mode nothing is written, but success is still returned.
            return true;
        }

        /// <summary>
        /// 指定した出力ビットがOnかどうかを調べる
        /// </summary>
        /// <param name="bit">出力ビット</param>
        /// <param name="on">ビットがOnかどうか(呼出し側でインスタンスの初期化は不要)</param>
        /// <param name="writeLog">ログ書込みを行うか</param>
        /// <returns>実行結果</returns>
        public override bool EchoBackBit(short bit, out bool on, bool writeLog = true)
        {
            on = false;

            // NotSupportedエラーを返す
            LastErrMsg = Exceptions.NotSupported().Message;
            // Fails whether or not the AIO is open, since no open check is made here.
            return false;
        }

        #endregion

        #region 割り込み設定関数

        /// <summary>
        /// 入力ビットの割り込みモードを設定する
        /// </summary>
        /// <param name="bit">入力ビット</param>
        /// <param name="mode">割り込みモード</param>
        /// <returns>実行結果</returns>
        public override bool SetInterrupt(short bit, DioInterruptMode mode)
        {
            // Aioでは割り込みをサポートしないので常にTrueを返す
            return true;
        }

        #endregion

        #endregion

        #region プロパティ関数

        /// <summary>
        /// 使用するAIOデバイスがオープンされているかどうか
        /// </summary>
        public override bool IsOpen
        {
            get
            {
                // Checks for null before reading Aio.IsOpen, so a missing device reads as closed
                // instead of throwing.
                return Aio != null && Aio.IsOpen;
            }
        }

        #endregion
    }
}
