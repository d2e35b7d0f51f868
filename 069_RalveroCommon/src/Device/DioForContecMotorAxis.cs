/*
 * Exposes the digital inputs and outputs of a ContecMotorAxis through the DioBase bit interface.
 * Each bit call reads or writes the axis's whole digital word, then extracts or masks the single
 * requested bit. Openness follows the axis's Motor being present and initialized, so Open and
 * Close are no-ops and the axis must be set up elsewhere. In debug mode every bit reads as off and
 * writes are skipped, while success is still reported.
 */
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// Contecモータ軸の汎用入出力をDIOと同じように使用するデバイスクラス
    /// </summary>
    public class DioForContecMotorAxis : DioBase
    {
        #region プロパティ

        /// <summary>
        /// Contecモータ軸のインスタンス
        /// </summary>
        private ContecMotorAxis Axis { get; set; }

        #endregion

        #region 関数

        /// <summary>
        /// コンストラクタ
        /// </summary>
        internal DioForContecMotorAxis(ContecMotorAxis axis)
        {
            // Stored as given; all openness checks go through this axis's Motor.
            Axis = axis;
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
        /// 使用するContecモータ軸が開かれているかをチェックし、開かれていない場合はエラー情報をセットする
        /// </summary>
        /// <returns>使用するContecモータ軸が開かれているか</returns>
        private bool ChkOpen()
        {
            if (IsOpen.Not())
            {
                // The message comes from this class's resource table, entry 1.
                LastErrMsg = ResStr(1); // 未初期化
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
            // Each bit is isolated by shifting the word right by bit and masking with 1. For
            // example, word 0x0005 with bit 2 gives 5 >> 2 = 1, so on is true, while bit 1 gives 2
            // & 1 = 0, so it is off.
            on = false;

            // 未オープンの場合はFalseを返す
            if (ChkOpen().Not())
            {
                return false;
            }

            // DIO入力を取得する
            short buf = IsDebug ? (short)0 : Axis.GetDigitalIn();

            // 指定したビットがOnかチェックする
            on = (buf >> bit & 1) != 0;

            // ログを書く
            if (writeLog)
            {
                AddLog(string.Format("IN{0}={1}", bit, on ? "ON" : "OFF"));
            }
            // In debug mode the word is 0, so every input reads off while the call still reports
            // success.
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
                // Logged before the open check, so the request appears in the log even when it
                // then fails.
                AddLog(string.Format("OUT{0}={1}", bit, on ? "ON" : "OFF"));
            }

            // 未オープンの場合はFalseを返す
            if (ChkOpen().Not())
            {
                return false;
            }

            // DIO出力をセットする
            if (IsDebug.Not())
            {
                // Passes the value and a one-bit mask, so only the requested output changes. For
                // bit 3 on, value and mask are both 8; for bit 3 off, the value is 0 with mask 8.
                Axis.SetDigitalOut(((on ? 1 : 0) << bit).ToShort(), (1 << bit).ToShort());
            }

            // Debug mode skips the write but still reports success.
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

            // 未オープンの場合はFalseを返す
            if (ChkOpen().Not())
            {
                return false;
            }

            // DIO出力を取得する
            short buf = IsDebug ? (short)0 : Axis.GetDigitalOut();

            // 指定したビットがOnかチェックする
            on = (buf >> bit & 1) != 0;

            // ログを書く
            if (writeLog)
            {
                AddLog(string.Format("Echo{0}={1}", bit, on ? "ON" : "OFF"));
            }
            // Reads back the output word the same way InputBit reads the input word, so the same
            // shift-and-mask example applies.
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
            // ContecMotorAxisクラスでは割り込みをサポートしないので常にTrueを返す
            return true;
        }

        #endregion

        #endregion

        #region プロパティ関数

        /// <summary>
        /// Contecモータ軸デバイスがオープンされているかどうか
        /// </summary>
        public override bool IsOpen
        {
            get
            {
                // Open means the axis has a Motor and that Motor reports IsInitialized.
                return Axis.Motor != null && Axis.Motor.IsInitialized;
            }
        }

        #endregion

        #region その他の補助メソッド

        /// <summary>
        /// このクラス用のリソース文字列を返します。
        /// </summary>
        /// <param name="no">リソースの番号</param>
        /// <returns>リソース文字列</returns>
        private static string ResStr(int no)
        {
            // Looks strings up under this class's own section name.
            return ResString.GetStr("DioForContecMotorAxis", no);
        }

        #endregion
    }
}
