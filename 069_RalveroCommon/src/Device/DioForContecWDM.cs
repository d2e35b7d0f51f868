/*
 * Drives a Contec DIO board through the CdioCs.Cdio wrapper behind the DioBase bit interface. Open
 * initialises the board by name, keeps the returned device ID and registers a callback; every
 * later bit call needs that ID, and Close releases it. ChkDllReturn turns any nonzero driver
 * return into LastErrMsg text and a false result. SetInterrupt requests interrupts per bit, and
 * the driver then calls CallBackProc, which decodes the bit and edge and raises the base-class
 * notification. In debug mode the ID is set to 0 without touching the driver, and reads return
 * off.
 */
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// Contec製Dio.dllの汎用入出力をDIOと同じように使用するデバイスクラス
    /// </summary>
    public class DioForContecWDM : DioBase
    {
        #region プロパティ

        /// <summary>
        /// デバイスアクセス用のID
        /// </summary>
        private short? _ID;

        /// <summary>
        /// 使用するContec製dio.dllのインスタンス
        /// </summary>
        private CdioCs.Cdio _Dio = new CdioCs.Cdio();

        /// <summary>
        /// コールバック用のデリゲート
        /// </summary>
        private CdioCs.PINTCALLBACK _CallBack;

        #endregion

        #region 関数

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public unsafe DioForContecWDM()
        {
            // The delegate is kept in a field so it stays referenced for this object's lifetime
            // while the driver may call it back. A temporary delegate could be collected after
            // registration.
            _CallBack = new CdioCs.PINTCALLBACK(CallBackProc);
        }

        #region デバイス操作関数

        /// <summary>
        /// デバイスを開く
        /// </summary>
        /// <param name="deviceName">デバイス名</param>
        /// <returns>デバイスを開けたか</returns>
        public override unsafe bool Open(string deviceName)
        {
            // デバイスが開いていたら閉じる
            Close();

            // ログを書く
            AddLog("Open START");

            // デバイスを使用する
            short Id;
            // Close has just run, so reopening releases any earlier ID before Init requests a new
            // one.
            if (IsDebug.Not())
            {
                if (ChkDllReturn(_Dio.Init(deviceName, out Id)).Not())
                {
                    // On failure _ID is not assigned, and LastErrMsg already holds the driver's
                    // text.
                    return false;
                }
            }
            else
            {
                // Debug mode uses ID 0, so IsOpen and the open checks behave as if a board were
                // present.
                Id = 0;
            }

            // 取得したデバイスIDを保存する
            _ID = Id;

            // デバイスを使用する
            if (IsDebug.Not())
            {
                // コールバックプロシジャを設定する
                ChkDllReturn(_Dio.SetInterruptCallBackProc(_ID.Value, _CallBack, null));
            }

            // A failed callback registration only sets LastErrMsg; Open still returns true with
            // the ID kept.
            return true;
        }

        /// <summary>
        /// デバイスを閉じる
        /// </summary>
        /// <returns>デバイスを閉じれたか</returns>
        public override bool Close()
        {
            // デバイスIDがあれば
            if (_ID != null)
            {
                // ログを書く
                AddLog("Close START");

                // デバイスを使用する
                if (IsDebug.Not()
                    && ChkDllReturn(_Dio.Exit(_ID.Value)).Not())
                {
                    // If Exit fails the ID is kept, so IsOpen stays true and Close can be retried.
                    return false;
                }

                // デバイスIDをクリアする
                _ID = null;
            }

            // Closing with no ID held does nothing and returns true.
            return true;
        }

        /// <summary>
        /// 使用するdio.dllが開かれているかをチェックし、開かれていない場合はエラー情報をセットする
        /// </summary>
        /// <returns>使用するdio.dllが開かれているか</returns>
        private bool ChkOpen()
        {
            // Open state is tracked only by whether an ID is held.
            if (_ID == null)
            {
                LastErrMsg = ResStr(1); // 未初期化
                return false;
            }
            return true;
        }

        /// <summary>
        /// dioの戻り値が0か確認し、0以外の場合はエラー情報をプロパティにセットする
        /// </summary>
        /// <param name="ret">dioの戻り値</param>
        /// <returns>エラーが無い(dioの戻り値が0)場合はtrue</returns>
        private bool ChkDllReturn(int ret)
        {
            // dioの戻り値が0の場合はエラーなし
            if (ret == 0)
            {
                return true;
            }

            // エラー情報を取得する
            string errmsg;
            // The driver translates the same code into text.
            _Dio.GetErrorString(ret, out errmsg);

            // エラー情報をプロパティにセットする
            LastErrMsg = errmsg;
            return false;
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
            // Set first so every return path, including not-open and driver failure, leaves on
            // false.
            on = false;

            // 未OpenならFalseを返す
            if (!ChkOpen())
            {
                return false;
            }

            // ビットの状態を取得する
            byte ret;
            if (IsDebug.Not())
            {
                // The driver returns the single bit as a byte, and on is then taken as any nonzero
                // value.
                if (ChkDllReturn(_Dio.InpBit(_ID.Value, bit, out ret)).Not())
                {
                    return false;
                }
            }
            else
            {
                // Debug mode reports the input as off.
                ret = 0;
            }

            // ONか確認する
            on = ret != 0;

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
                // Logged before the open check, so failed requests still appear in the log.
                AddLog(string.Format("OUT{0}={1}", bit, on ? "ON" : "OFF"));
            }

            // 未OpenならFalseを返す
            if (!ChkOpen())
            {
                return false;
            }

            // ビットの状態をセットする
            byte buf = (byte)(on ? 1 : 0);
            // The driver takes the state as byte 1 for on and 0 for off.
            if (IsDebug.Not()
                && ChkDllReturn(_Dio.OutBit(_ID.Value, bit, buf)).Not())
            {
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
            on = false;

            // 未OpenならFalseを返す
            if (!ChkOpen())
            {
                return false;
            }

            // ビットの状態を取得する
            byte ret;
            if (IsDebug.Not())
            {
                // Reads back the state of the output bit, decoded as in InputBit.
                if (ChkDllReturn(_Dio.EchoBackBit(_ID.Value, bit, out ret)).Not())
                {
                    return false;
                }
            }
            else
            {
                ret = 0;
            }

            // ONか確認する
            on = ret != 0;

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
            // ログを書く
            AddLog(string.Format("SetInterrupt IN{0}={1}", bit, mode.ToString()));

            // 未OpenならFalseを返す
            if (!ChkOpen())
            {
                return false;
            }

            // DioInterruptModeをdio.dllの割り込みモードに変換する
            CdioConst dllMode = 0;
            // Each requested edge flag ORs in one driver constant. Rise and Fall together set
            // both, and None leaves 0, which is still passed to the driver.
            if ((mode & DioInterruptMode.Rise) != 0)
            {
                dllMode |= CdioConst.DEVICE_TYPE_PC;
            }
            if ((mode & DioInterruptMode.Fall) != 0)
            {
                dllMode |= CdioConst.DEVICE_TYPE_PCMCIA;
            }

            // デバイスを使用する
            if (IsDebug.Not()
                && ChkDllReturn(_Dio.NotifyInterrupt(_ID.Value, bit, (short)dllMode, 0)).Not())
            {
                // Debug mode skips registration, so no callback ever arrives.
                return false;
            }

            return true;
        }

        /// <summary>
        /// dio.dllが呼び出すコールバックプロシジャ
        /// </summary>
        private unsafe int CallBackProc(short Id, int wParam, int lParam, void* Param)
        {
            // ビットを調べる
            short bit = (short)(lParam & 0xFFFF);

            // 割り込みモードとdio.dllの割り込みモードは違うので変換する
            int dllMode = (int)((lParam & 0xFFFF0000) >> 16);
            // lParam packs the bit in its low 16 bits and the driver's edge flags in the high 16.
            // For example, 0x00020003 gives bit 3 with flags 2, which maps to Fall.
            DioInterruptMode mode = DioInterruptMode.None;
            if ((dllMode & 0x0001) != 0)
            {
                mode = DioInterruptMode.Rise;
            }
            // Checked after Rise, so if both flags are set the reported mode is Fall.
            if ((dllMode & 0x0002) != 0)
            {
                mode = DioInterruptMode.Fall;
            }

            // ログを書く
            AddLog(string.Format("NotifyInterrupt IN{0}={1}", bit, mode.ToString()));

            // 親クラスへ通知する
            OnNotifyInterrupt(bit, mode);

            // The callback always returns 0 to the driver.
            return 0;
        }

        #endregion

        #region プロパティ関数

        /// <summary>
        /// Contec製dio.dllのデバイスがオープンされているかどうか
        /// </summary>
        public override bool IsOpen
        {
            // True from a successful Open, including debug mode's ID 0, until a successful Close.
            get { return _ID != null; }
        }

        #endregion
        #endregion

        #region その他の補助メソッド

        /// <summary>
        /// このクラス用のリソース文字列を返します。
        /// </summary>
        /// <param name="no">リソースの番号</param>
        /// <returns>リソース文字列</returns>
        private static string ResStr(int no)
        {
            // Strings come from the Device_DioForContecWDM section of the resource table.
            return ResString.GetStr("Device_DioForContecWDM", no);
        }

        #endregion
    }
}
