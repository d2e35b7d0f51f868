using System.Drawing;

namespace RobotRemoteControl
{
    /// <summary>
    /// Commonクラス
    /// </summary>
    public class Common
    {
        #region 構造体

        /// <summary>
        /// 送信全体構造体
        /// </summary>
        public struct TPOutputTable
        {
            ///<summary>
            /// LCD制御データ(プログラム入力用)
            ///</summary>
            //[][]の属性拡張入力色情報が入らないため[8][40]に垂れ流し
            //データ化けを起こさないよう標準値固定で記載する
            public LCDItem[][] LcdItem;

            ///<summary>
            /// LCDCommand制御データ
            ///</summary>
            public byte[] LCDCommand;

            /// <summary>
            /// 公用LEDの制御
            /// </summary>
            public byte[] LEDOnOff;

            /// <summary>
            /// 領域毎の更新フラグ
            /// </summary>
            public bool[] cLCDLineDirty;

            /// <summary>
            /// 枠内更新可フラグ
            /// </summary>
            public bool cLCDComUse;

            /// <summary>
            /// LED更新フラグ
            /// </summary>
            public bool cLEDDirty;

            /// <summary>
            /// TP更新フラグ
            /// </summary>
            private bool cdirty;

            /// <summary>
            /// TP更新フラグ
            /// </summary>
            public bool cDirty
            {
                get { return cdirty; }
                set { cdirty = value; }
            }

            /// <summary>
            /// モニター表示状態
            /// </summary>
            public byte cMonitorMode;

            /// <summary>
            /// 移動モード
            /// </summary>
            public MoveMode moveMode;

            /// <summary>
            /// コントロールモード
            /// </summary>
            public CONTROL_MODE controlMode;

            /// <summary>
            /// データクローン
            /// </summary>
            /// <returns>自身と全く同じ値の構造体</returns>
            public TPOutputTable Clone()
            {
                // Starts from default values, so any array that is null on this instance stays
                // null on the copy rather than becoming empty.
                TPOutputTable tpOutputTable = new TPOutputTable();

                // Value fields are copied as they are; MoveMode is a struct, so assigning it
                // copies its mode and remoteControlFlg together.
                tpOutputTable.cDirty = this.cDirty;
                tpOutputTable.cLCDComUse = this.cLCDComUse;
                tpOutputTable.moveMode = this.moveMode;
                tpOutputTable.controlMode = this.controlMode;

                tpOutputTable.cLEDDirty = this.cLEDDirty;
                tpOutputTable.cMonitorMode = this.cMonitorMode;

                //LED On/Off
                if (this.LEDOnOff != null)
                {
                    // Each array gets a fresh buffer of the same length, so the copy can be
                    // changed or handed to another thread without touching the source.
                    tpOutputTable.LEDOnOff = new byte[this.LEDOnOff.Length];
                    for (int i = 0; i < this.LEDOnOff.Length; i++)
                    {
                        tpOutputTable.LEDOnOff[i] = this.LEDOnOff[i];
                    }
                }

                //LCD Command
                if (this.LCDCommand != null)
                {
                    tpOutputTable.LCDCommand = new byte[this.LCDCommand.Length];
                    for (int i = 0; i < this.LCDCommand.Length; i++)
                    {
                        tpOutputTable.LCDCommand[i] = this.LCDCommand[i];
                    }
                }

                //[3]line
                if (this.cLCDLineDirty != null)
                {
                    // The dirty flags are copied one per area at whatever length the source has;
                    // an empty array gives an empty copy.
                    tpOutputTable.cLCDLineDirty = new bool[this.cLCDLineDirty.Length];
                    for (int i = 0; i < this.cLCDLineDirty.Length; i++)
                    {
                        tpOutputTable.cLCDLineDirty[i] = this.cLCDLineDirty[i];
                    }
                }

                //LCD Display
                if (this.LcdItem != null)
                {
                    // The outer length follows the source, but each row is always sized to
                    // SCRNCOLUMS (40), so every row of the source must hold at least 40 items or
                    // the inner loop throws IndexOutOfRangeException.
                    tpOutputTable.LcdItem = new LCDItem[this.LcdItem.Length][];

                    for (int i = 0; i < this.LcdItem.Length; i++)
                    {
                        // A row longer than 40 is cut to its first 40 items, and a null source row
                        // throws NullReferenceException, so every row must be allocated before
                        // cloning.
                        tpOutputTable.LcdItem[i] = new LCDItem[SCRNCOLUMS];

                        for (int j = 0; j < SCRNCOLUMS; j++)
                        {
                            // LCDItem holds only a char and a byte, so plain assignment copies the
                            // whole cell.
                            tpOutputTable.LcdItem[i][j] = this.LcdItem[i][j];
                        }
                    }
                }

                // The copy keeps cDirty as it was; callers clear the flag on the source themselves
                // after cloning.
                return tpOutputTable;
            }
        }

        /// <summary>
        /// 受信全体構造体
        /// </summary>
        public struct TPInputTable
        {
            /// <summary>
            /// ボタン情報
            /// </summary>
            public byte[] ButtonInfo;

            /// <summary>
            /// データクローン
            /// </summary>
            /// <returns>自身と全く同じ値の構造体</returns>
            public TPInputTable Clone()
            {
                // A null ButtonInfo stays null in the copy; otherwise the copy gets its own array
                // of the same length.
                TPInputTable tpInputTable = new TPInputTable();

                //Button
                if (this.ButtonInfo != null)
                {
                    tpInputTable.ButtonInfo = new byte[this.ButtonInfo.Length];

                    for (int i = 0; i < this.ButtonInfo.Length; i++)
                    {
                        tpInputTable.ButtonInfo[i] = this.ButtonInfo[i];
                    }
                }

                return tpInputTable;
            }
        }

        /// <summary>
        /// LCD色情報の構造体
        /// </summary>
        public struct LcdColorInformation
        {
            /// <summary>
            /// 通常時背景色
            /// </summary>
            public Color normalBackColor;

            /// <summary>
            /// モニタ中背景色
            /// </summary>
            public Color monitorBackColor;

            /// <summary>
            /// マニュアル速度オーバーライド時背景色
            /// </summary>
            public Color overrideBackColor;

            /// <summary>
            /// 文字色
            /// </summary>
            public Color characterColor;

            /// <summary>
            /// 機能文字色1
            /// </summary>
            public Color functionColor1;

            /// <summary>
            /// 機能文字色2
            /// </summary>
            public Color functionColor2;

            /// <summary>
            /// アンダーライン色
            /// </summary>
            public Color underlineColor;

            /// <summary>
            /// 反転文字色
            /// </summary>
            public Color reversalColor;

            /// <summary>
            /// 点滅文字色
            /// </summary>
            public Color blinkColor;

            /// <summary>
            /// エラー時文字色
            /// </summary>
            public Color errorColor;

            /// <summary>
            /// コンテナを複製した新しいコンテナを返します
            /// </summary>
            /// <returns>自身を複製した値</returns>
            public LcdColorInformation Clone()
            {
                // Color is a value type, so member-wise assignment gives a fully separate copy.
                return new LcdColorInformation()
                {
                    normalBackColor = this.normalBackColor,
                    monitorBackColor = this.monitorBackColor,
                    overrideBackColor = this.overrideBackColor,
                    characterColor = this.characterColor,
                    functionColor1 = this.functionColor1,
                    functionColor2 = this.functionColor2,
                    underlineColor = this.underlineColor,
                    reversalColor = this.reversalColor,
                    blinkColor = this.blinkColor,
                    errorColor = this.errorColor,
                };
            }
        }

        /// <summary>
        /// コマンド
        /// </summary>
        public enum COMMAND
        {
            /// <summary>
            /// EXMOVL
            /// </summary>
            EXMOVL,

            /// <summary>
            /// EXMOVJ
            /// </summary>
            EXMOVJ
        }

        /// <summary>
        /// コントロールモード
        /// </summary>
        public enum CONTROL_MODE
        {
            /// <summary>
            /// 単独モード
            /// </summary>
            SELF = 0,

            /// <summary>
            /// 上位機能独立
            /// </summary>
            TOP,

            /// <summary>
            /// 外部制御
            /// </summary>
            OUTSIDE
        }

        /// <summary>
        /// LCD各表示項目
        /// </summary>
        public struct LCDItem
        {
            /// <summary>
            /// 表示文字
            /// </summary>
            public char cChar;

            /// <summary>
            /// 属性・拡張入力色情報
            /// </summary>
            public byte cAttrib;
        }

        /// <summary>
        /// ログレベル
        /// </summary>
        public enum LOG_LEVEL
        {
            /// <summary>
            /// Debug
            /// </summary>
            Debug,

            /// <summary>
            /// Info
            /// </summary>
            Info,

            /// <summary>
            /// Warn
            /// </summary>
            Warn,

            /// <summary>
            /// Error
            /// </summary>
            Error,

            /// <summary>
            /// Fatal
            /// </summary>
            Fatal
        }

        /// <summary>
        /// モニタ表示
        /// </summary>
        public enum MONITOR_TYPE
        {
            /// <summary>
            /// モニタOFF
            /// </summary>
            MONITOR_OFF = 0,

            /// <summary>
            /// 3行モニタ
            /// </summary>
            MONITOR_3 = 1,

            /// <summary>
            /// 6行モニタ
            /// </summary>
            MONITOR_6 = 2,

            /// <summary>
            /// OVERRIDEのみ
            /// </summary>
            OVERRIDE_OFF = 3,

            /// <summary>
            /// 3行オーバーライドモニタ
            /// </summary>
            OVERRIDE_3 = 4,
        }

        /// <summary>
        /// MOVE_MODE
        /// </summary>
        public enum MOVE_MODE
        {
            /// <summary>
            /// EMERGENCY_STOP
            /// </summary>
            EMERGENCY_STOP = 0,

            /// <summary>
            /// TEACH
            /// </summary>
            TEACH,

            /// <summary>
            /// TEST
            /// </summary>
            TEST,

            /// <summary>
            /// WORK
            /// </summary>
            WORK,

            /// <summary>
            /// REMOTE_CONTROL
            /// </summary>
            REMOTE_CONTROL,

        }

        /// <summary>
        /// モード移動
        /// </summary>
        public struct MoveMode
        {
            /// <summary>
            /// mode
            /// </summary>
            public MOVE_MODE mode;

            /// <summary>
            /// remoteControlflg
            /// </summary>
            public bool remoteControlFlg;
        }

        /// <summary>
        /// 状態の列挙型
        /// </summary>
        public enum REMOTE_ADV
        {
            /// <summary>
            /// 未実行
            /// </summary>
            Unexecuted = 0,

            /// <summary>
            /// ｲﾝﾁﾝ中
            /// </summary>
            Moving,

            /// <summary>
            /// 1ｽﾃｯﾌﾟ確認OK
            /// </summary>
            OneStepOK,

            /// <summary>
            /// 次ｽﾃｯﾌﾟ設定OK
            /// </summary>
            NextStepSetOK,

            /// <summary>
            /// 完了
            /// </summary>
            Completed
        }

        #endregion 構造体

        #region 定数

        /// <summary>
        /// 定数文字列数
        /// 【変更時は上記のTPOutputTable.LcdItem[][]文字列数も変更すること】
        /// </summary>
        public const long SCRNLINES = 8;

        /// <summary>
        /// 定数 1行あたりの文字数
        /// 【変更時は上記のTPOutputTable.LcdItem[][]文字列数も変更すること】
        /// </summary>
        public const long SCRNCOLUMS = 40;

        /// <summary>
        /// 変数 LCD画面表示
        /// </summary>
        public const long CHAR_BLINK = 16;

        /// <summary>
        /// 変数 LCD画面反転
        /// </summary>
        public const long CHAR_REVERSE = 32;

        /// <summary>
        /// 変数 LCD画面アンダーライン
        /// </summary>
        public const long CHAR_ULINE = 64;

        /// <summary>
        /// 変数 LCD画面切替
        /// </summary>
        public const long CHAR_CHANGE = 128;

        /// <summary>
        /// 変数 通信開始フラグ
        /// </summary>
        public const long NETMSG_START = 0xff;

        /// <summary>
        /// 変数 入力コマンド（Tp→R3）
        /// </summary>
        public const long CMND_LCD = 0x14;          //LCD制御データ
        /// <summary>
        /// Command codes sent to the robot controller; the values must match what the controller
        /// expects, so change them only together with its side.
        /// </summary>
        public const long CMND_LINECOMPW = 0x15;    //一行補充
        public const long CMND_LINECOMPS = 0x16;    //一行補完
        public const long CMND_UNDERLINE = 0x17;    //アンダーライン
        public const long CMND_LINEDATA = 0x18;     //1行情報
        public const long CMND_SCROLL = 0x1A;       //画面スクロール
        public const long CMND_BLINK = 0x1C;        //点滅
        public const long CMND_REVERSE = 0x1D;      //反転
        /// <summary>
        /// 0x1f is used for LED data, while screen data starts at CMND_LCD (0x14).
        /// </summary>
        public const long CMND_LED = 0x1f;          //LED制御データ
        public const long CMND_MODE = 0x30;         //モード変更
        public const long CMND_1STEPEND = 0x35;     //1ステップ終了

        /// <summary>
        /// 変数 通信用バッファサイズ
        /// </summary>
        public const long SOCKBUFSIZE = 4096;
        #endregion 定数

        #region メンバ変数

        /// <summary>
        /// プログラムホームパス
        /// </summary>
        public static string HomePath;

        /// <summary>
        /// ログフォルダパス
        /// </summary>
        public static string LogFolderPath;

        /// <summary>
        /// ログファイル保存期間
        /// </summary>
        public static int LogFileSavePeriod;

        /// <summary>
        /// IPアドレス
        /// </summary>
        public static string IPAddress;

        /// <summary>
        /// ポート番号
        /// </summary>
        public static int PortNumber;

        /// <summary>
        /// タイムアウト
        /// </summary>
        public static int TimeOut;

        /// <summary>
        /// Watch Dogサイクル
        /// </summary>
        public static int WDCycle;

        /// <summary>
        /// WatchDog切断時間
        /// </summary>
        public static int WDDisConnectionTime;

        /// <summary>
        /// デフォルトディレクトリパス
        /// </summary>
        public static string DirectoryPath;

        /// <summary>
        /// 実行数
        /// </summary>
        public static int ExecuteNum;

        /// <summary>
        /// Language
        /// </summary>
        public static string Language = "ja";

        /// <summary>
        /// Connect Status
        /// </summary>
        public static bool ConnectFlag = false;

        /// <summary>
        /// ソフト終了Flg
        /// </summary>
        public static bool SoftFinishFlg = false;

        /// <summary>
        /// 切断Flg
        /// </summary>
        public static bool DisConnectFlg = false;

        /// <summary>
        /// 安全柵Flg
        /// </summary>
        public static bool SafeFenceFlg = false;

        #endregion メンバ変数
    }
}
