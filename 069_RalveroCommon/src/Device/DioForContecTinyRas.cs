using System;
using System.Runtime.InteropServices;

using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// Contec TinyRASの汎用入出力をDIOと同じように使用するデバイスクラス
    /// </summary>
    /// <remarks>
    /// Contec TinyRASの汎用入出力をDIOと同じように使用するデバイスクラス
    /// 
    /// 入力は4ビット
    /// 0:HALT、1:OPE、2:IDEL、3:RESET
    /// 
    /// 出力は4ビット
    /// 0:RUN、1:IDEL、2:SVON、3:OPEOUT
    /// </remarks>
    public class DioForContecTinyRas : DioBase
    {
        /// <summary>
        /// 入出力ビットデータを取得するためのDLL関数
        /// </summary>
        /// <param name="isRead">ポートの状態を入力時はtrue、出力時はfalse</param>
        /// <returns>読み込んだデータ(Byte)</returns>
        /// <exception cref="AccessViolationException">
        /// 引数にポートの状態を入力(引数:isRead)する部分でエラーの場合
        /// </exception>
        [DllImport("TinyRAS.dll")]
        private static extern byte tRasIoRead(bool isRead);

        /// <summary>
        /// 入出力ビットデータを書き出すためのDLL関数
        /// </summary>
        /// <param name="data">書き出すデータ</param>
        /// <returns>書き出したデータ(Int32)</returns>
        [DllImport("TinyRAS.dll")]
        private static extern int tRasIoWrite(byte data);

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
            // デバイスを使用する
            byte ret = IsDebug ? (byte)0 : tRasIoRead(true);
            // The input byte holds four bits (see remarks), and on is true when the masked bit is
            // set; for example, 0b0100 gives on for bit 2. In debug mode the byte is 0, so every
            // bit reads off. No open check is made because IsOpen is always true.
            on = ret.AnyBitOn((byte)(1 << bit));
            
            // ログを書く
            if (writeLog)
            {
                AddLog(string.Format("IN{0}={1}", bit, on ? "ON" : "OFF"));
            }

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
            // ログを書く
            if (writeLog)
            {
                AddLog(string.Format("OUT{0}={1}", bit, on ? "ON" : "OFF"));
            }

            // 出力状態を調べる
            byte buf = 0;
            // In debug mode buf starts at 0 and nothing is read or written, so the call always
            // succeeds.
            if (IsDebug.Not())
            {
                // The current output byte is read first so that, when the whole byte is written
                // back, only the chosen bit changes. For example, 0b0101 with bit 1 set becomes
                // 0b0111, and with bit 2 reset becomes 0b0001.
                buf = tRasIoRead(false);
            }

            // 指定したビットON/OFFする 
            if (on)
            {
                buf = buf.SetBit((byte)(1 << bit));
            }
            else
            {
                buf = buf.ResetBit((byte)(1 << bit));
            }

            // デバイスを使用する
            if (IsDebug.Not()
                && (tRasIoWrite(buf) != buf))
            {
                // エラー情報を保存してFalseを返す
                LastErrMsg = "DIO Output Error";
                // Reached when the DLL returns a value other than the byte written, which is taken
                // as failure.
                return false;
            }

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
            // デバイスを使用する
            byte ret = IsDebug ? (byte)0 : tRasIoRead(false);
            on = ret.AnyBitOn((byte)(1 << bit));

            // ログを書く
            if (writeLog)
            {
                AddLog(string.Format("Echo{0}={1}", bit, on ? "ON" : "OFF"));
            }

            return true;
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
            // DioForContecTinyRasクラスでは割り込みをサポートしないので常にFalseを返す
            return false;
        }

        #endregion

        #region プロパティ関数

        /// <summary>
        /// 常にTRUEを返す
        /// </summary>
        public override bool IsOpen
        {
            // No device state is kept, so the port always counts as usable. SetInterrupt here
            // returns false without setting LastErrMsg.
            get { return true; }
        }

        #endregion
    }
}
