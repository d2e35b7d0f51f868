using Ralvero.Common.Data;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection.Emit;
using System.Text;

namespace EvlaTix.KMLL.TransferRobots
{
    /// <summary>
    /// These helpers convert between host values and the big-endian byte order used by the device.
    /// The byte order depends on BitConverter.IsLittleEndian at run time.
    /// </summary>
    public static class BitConverterMixIn
    {
        /// <summary>
        /// ushort 型をビッグエンディアンで結果さる byte[] に変換します。
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public static byte[] ToBytes( this ushort value)
        {
            // BitConverter writes in host order, so the bytes are reversed on little-endian hosts.
            // For example, 0x1234 always comes out as { 0x12, 0x34 }.
            return BitConverter.GetBytes( value).OrderByBigEndian();
        }

        /// <summary>
        /// byte 値を受け取って、ビッグエンディアン順に並び替えます。
        /// </summary>
        /// <param name="bytes">配列</param>
        /// <returns>ビッグエンディアンに変換された配列</returns>
        public static byte[] OrderByBigEndian( this byte[] bytes)
        {
            // On a big-endian host the bytes are already in device order, and the same array
            // instance is returned unchanged.
            if( ! BitConverter.IsLittleEndian)
            {
                return bytes;
            }
            // Reverse is the LINQ extension here, so a new array is built and the caller's array
            // is left unmodified.
            return bytes.Reverse().ToArray();
        }

        /// <summary>
        /// byte 値を受け取って、ビッグエンディアン順に並び替えます。
        /// </summary>
        /// <param name="bytes">配列</param>
        /// <returns>ビッグエンディアンに変換された配列</returns>
        public static IEnumerable<byte> OrderByBigEndian( this IEnumerable<byte> bytes)
        {
            // The sequence is returned as is, so a lazy source is still not enumerated at this
            // point.
            if( ! BitConverter.IsLittleEndian)
            {
                return bytes;
            }
            // Reversal is deferred and buffers the whole sequence when enumerated, which reverses
            // every byte and not only one field.
            return bytes.Reverse();
        }

        /// <summary>
        /// byte のビット配列を Int16 に変換します。
        /// </summary>
        /// <param name="bytes">ビット配列</param>
        /// <returns>ビット配列の int16 表現</returns>
        public static Int16 ToInt16( this IEnumerable<byte> bytes)
        {
            // The input must hold at least two bytes in device (big-endian) order. With exactly
            // two bytes, { 0x01, 0x02 } gives 258 on any host. With more than two, the reversal on
            // little-endian hosts moves the last bytes to the front, so pass exactly the field's
            // width.
            return BitConverter.ToInt16( OrderByBigEndian( bytes).ToArray(), 0);
        }

        /// <summary>
        /// byte のビット配列を UInt16 に変換します。
        /// </summary>
        /// <param name="bytes">ビット配列</param>
        /// <returns>ビット配列の UInt16 表現</returns>
        public static UInt16 ToUInt16( this IEnumerable<byte> bytes)
        {
            // The same byte-order rules as ToInt16 apply. For example, { 0xFF, 0xFE } gives 65534.
            return BitConverter.ToUInt16( OrderByBigEndian( bytes).ToArray(), 0);
        }

        /// <summary>
        /// byte のビット配列を int に変換します。
        /// </summary>
        /// <param name="bytes">ビット配列</param>
        /// <returns>ビット配列の int 表現</returns>
        public static Int32 ToInt32( this IEnumerable<byte> bytes)
        {
            // Pass exactly four big-endian bytes. For example, { 0x00, 0x00, 0x01, 0x00 } gives
            // 256. Fewer than four makes BitConverter throw.
            return BitConverter.ToInt32( OrderByBigEndian( bytes).ToArray(), 0);
        }

        /// <summary>
        /// byte のビット配列を UInt32 に変換します。
        /// </summary>
        /// <param name="bytes">ビット配列</param>
        /// <returns>ビット配列の UInt32 表現</returns>
        public static UInt32 ToUInt32( this IEnumerable<byte> bytes)
        {
            // Pass exactly four big-endian bytes. For example, { 0x00, 0x01, 0x00, 0x00 } gives
            // 65536.
            return BitConverter.ToUInt32( OrderByBigEndian( bytes).ToArray(), 0);
        }
    }

    /// <summary>
    /// 台車のステータス情報を保持するクラス
    /// </summary>
    [TypeConverter( typeof( Ralvero.Common.UI.CommentPropertyConverter))]
    public class TransferRobotStatusInfo
    {
        /// <summary>
        /// 直近のステーション＋警告情報を記録しておく最大件数
        /// </summary>
        public const int MaxStationStatusQueueCount = 5;

        /// <summary>
        /// 移動中のステーションNo
        /// CurrentStationNo が 0以外のとき、この値は -1 で、
        /// CurrentStationNo が 0 のとき、この値は前になっていたステーションNo のいずれか。
        /// 実行指示を出した直後等で、直近のステーションが取得できない場合、この値は -1
        /// </summary>
        public int MoveStationNo { get; set; } = -1;

        /// <summary>
        /// 直近の、自動制御中のステーションNo + 状態（稼働中／アラーム中）の記録
        /// </summary>
        public ThreadSafeQueue<StationAndStatusInfo> StationStatusQueue { get; }
            = new ThreadSafeQueue<StationAndStatusInfo>();

        /// <summary>
        /// デフォルトのコンストラクタ
        /// </summary>
        public TransferRobotStatusInfo()
        {
        }

        /// <summary>
        /// 台車状態
        /// 0: 不明
        /// 1: No.1  正常 ／ 障害
        /// 2: No.2  正常 ／ 障害
        /// 3: No.3  正常 ／ 障害
        /// 4: No.4  正常 ／ 障害
        /// 5: No.5  正常 ／ 障害
        /// 6: No.6  正常 ／ 障害
        /// 7: No.7  正常 ／ 障害
        /// 8: No.8  正常 ／ 障害
        /// 9: No.9  正常 ／ 障害
        /// 10:No.10 正常 ／ 障害
        /// 11:No.11 正常 ／ 障害
        /// 12:No.12 正常 ／ 障害
        /// 13:No.13 正常 ／ 障害
        /// 14:No.14 正常 ／ 障害
        /// 15:No.15 正常 ／ 障害
        /// 16:No.16 正常 ／ 障害
        /// 17:No.17 正常 ／ 障害
        /// 18:No.18 正常 ／ 障害
        /// 19:No.19 正常 ／ 障害
        /// 20:No.20 正常 ／ 障害
        /// 21:No.21 正常 ／ 障害
        /// 22:No.22 正常 ／ 障害
        /// 23:No.23 正常 ／ 障害
        /// 24:No.24 正常 ／ 障害
        /// 25:No.25 正常 ／ 障害
        /// 26:No.26 正常 ／ 障害
        /// 27:No.27 正常 ／ 障害
        /// 28:No.28 正常 ／ 障害
        /// 29:No.29 正常 ／ 障害
        /// 30:No.30 正常 ／ 障害
        /// 31:No.31 正常 ／ 障害
        /// 32:No.32 正常 ／ 障害
        /// 33:No.33 正常 ／ 障害
        /// 34:No.34 正常 ／ 障害
        /// 35:No.35 正常 ／ 障害
        /// 36:No.36 正常 ／ 障害
        /// 37:No.37 正常 ／ 障害
        /// 38:No.38 正常 ／ 障害
        /// 39:No.39 正常 ／ 障害
        /// 40:No.40 正常 ／ 障害
        /// 0xFFFF 制御モードの動作停止
        /// </summary>
        public ushort SystemStatus { get; set; }

        /// <summary>
        /// 掛かっている位置決め機構番号。
        /// 0xFF 位置決め機構 掛かって無し
        /// 0x3F 正常作動中
        /// □b0: 位置決めNo.1に掛かっている
        /// 　　 0：位置決め掛かっていない 1：位置決め掛かっている
        /// □b1: 位置決めNo.2に掛かっている
        /// 　　 0：位置決め掛かっていない 1：位置決め掛かっている
        /// □b2: 位置決めNo.3に掛かっている
        /// 　　 0：位置決め掛かっていない 1：位置決め掛かっている
        /// □b3: 位置決めNo.4に掛かっている
        /// 　　 0：位置決め掛かっていない 1：位置決め掛かっている
        /// □b4: 位置決めNo.5に掛かっている
        /// 　　 0：位置決め掛かっていない 1：位置決め掛かっている
        /// □b5: 位置決めNo.6に掛かっている
        /// 　　 0：位置決め掛かっていない 1：位置決め掛かっている
        /// □上記以外 未定義
        /// </summary>
        public ushort PositioningStatus { get; set; }

        /// <summary>
        /// 5   運転状態
        /// 0： 不明
        /// 1： 原点復帰
        /// 2： 1A横行
        /// 3： STAND BY
        /// 4： プログラム1（製品受取）
        /// 5： プログラム2（製品置台）
        /// 6： 製品搬送OP
        /// 7： プログラム3（スカイフロー送り出し）
        /// 8： プログラム4（スカイフロー引き取り）
        /// 9:  プログラム5（製品搬送禁止）
        /// 0xFFFF 制御モードの動作停止
        /// </summary>
        public ushort OperationStatus { get; set; }


        /// <summary>
        /// 6　製品搬送上OPの停止場所
        /// 普段、ステーションNo が入っている。
        /// 0 のとき、台車が移動中であることを表す
        /// その場合、半有人台車の場合、操作者へ知らせる必要がある。
        /// </summary>
        public ushort CurrentStationNo { get; set; }

        /// <summary>
        /// 1時間充電の場合 常時：0
        /// </summary>
        public bool IsCharging { get; set; }

        /// <summary>
        /// 8  ハード異常コード
        /// 0x00 異常有り 0x40 異常無し
        ///　■b7: 緊急停止SW
        /// 　0：異常あり 1：異常無し
        /// ■b6: セフティリレー
        /// 　0：異常あり 1：異常無し
        /// ■b5: 走行ソフトリミットセンサ
        /// 　0：異常あり 1：異常無し
        /// ■b4: 横行ソフトリミットセンサ
        /// 　0：異常あり 1：異常無し
        /// ■b3: 走行原点センサ
        /// 　0：異常あり 1：異常無し
        /// ■b2: 横行原点センサ
        /// 　0：異常あり 1：異常無し
        /// ■b1: 走行モータOL
        /// 　0：異常あり 1：異常無し
        /// ■b0: 横行モータOL
        /// 　0：異常あり 1：異常無し
        /// </summary>
        public uint HardwareErrCode { get; set; }

        /// <summary>
        /// 9  システム最終エラーNo.
        /// </summary>
        public uint SystemLastErr { get; set; }

        /// <summary>
        /// 10　バッテリ推定寿命（時変）
        /// 単位百分率
        /// </summary>
        public ushort EstBatteryLife { get; set; }

        /// <summary>
        /// 11　現在のバッテリ充電率
        /// 80 ～ 100% で動作を意味する
        /// </summary>
        public ushort CurrentBatteryRatio { get; set; }

        /// <summary>
        /// 12　バッテリ状態
        /// bitで表現し、0が異常を示す
        /// b0：1：充電完了   0：充電中
        /// b1：1：正常       0：充電不能
        /// b2：1：正常       0：充電器の不具合
        /// b3：1：正常       0：充電器端子に番線不良あり
        /// b4：1：正常       0：バッテリ端電圧平均値異常あり
        /// b5：1：正常       0：ﾊﾞｯﾃﾘ温度異常あり
        /// b6：1：正常       0：ﾊﾞｯﾃﾘ蓄電量低下
        /// b7：1：正常       0：過放電状態
        /// b8：1：正常       0：過充電状態
        /// b9：1：正常       0：逆接続を検出
        /// b10：1：空き
        /// b11：1：正常       0：逆接続   電圧異常
        /// b12：1：空き
        /// b13：1：空き
        /// b14：1：空き
        /// b15：1：空き
        /// 設備仕様書参照
        /// １　：空き
        /// ２　：逆接続を検出したとき、b9 と b11 のbitが立ちます。
        /// </summary>
        public ushort BatteryStatus { get; set; }

        /// <summary>
        /// 制動解除ボタンが押されている。
        /// </summary>
        public bool IsEmergency { get; set; }

        /// <summary>
        /// 運転状態
        /// </summary>
        public TransferRobotDetOperationType TransferRobotDetOperationType
        {
            // The value is recomputed on each access, so two reads can differ while another thread
            // updates SystemStatus.
            get
            {
                // This type is derived from SystemStatus on every read and is not stored. It
                // changes as soon as SystemStatus is set.
                return SystemStatus.NumToType();
            }
        }

        /// <summary>
        /// <see cref="CurrentStationNo"/> が 0 のとき、移動中であることを表す。
        /// </summary>
        public bool CurrentStationNonValid
        {
            // This value follows CurrentStationNo directly. No separate flag needs updating when
            // the station changes.
            get
            {
                // Zero means the cart is between stations, so callers must not treat it as a real
                // station number.
                return CurrentStationNo == 0;
            }
        }

        /// <summary>
        /// 実行中のミッションＩＤ。
        /// 0 のである場合、対象ミッションが無い。
        /// </summary>
        public uint RunningMissionID { get; set; }

        /// <summary>
        /// ミッション実行状態
        /// 0 ⇒ 無効
        /// 1 ⇒ 受付中（受付てから、ミッションの受付状態は、本値になります。）
        /// 2 ⇒ ミッション受付待ち（ミッションを受けられて、実行指示で選択されても、台車制御部が前ミッションが終わるまで、本ミッションの受付を、待合え状態になります。）
        /// 3 ⇒ 実行中（ミッション実行中）
        /// 4 ⇒ 一時停止実行中
        /// 5 ⇒ 実行完了
        /// 6 ⇒ キャンセル中
        /// </summary>
        public ushort MissionRunningState { get; internal set; }

        /// <summary>
        /// ミッション実行状態。
        /// <see cref="MissionRunningState"/> プロパティを列挙型に変換したもの。
        /// </summary>
        public RobotMissionExecStatus MissionRunningStateType { get; internal set; }

        /// <summary>
        /// ミッション失敗を行った時のエラーコード
        /// 0 ⇒ 有効（正常な実行完了）
        /// 1 以上 ⇒ 注１）参考のエラーコードにて異常終了
        /// 注１）参考のエラーコード
        /// 0x0101 ⇒ 目的地への経路が見つかりません。移動制限ステーション設定を見直してください。
        /// 0x0102 ⇒ 通信タイムアウトが発生しました。
        /// 0x0103 ⇒ ステーションNo.設定範囲エラー
        /// 0x0104 ⇒ ミッションが長すぎます
        /// 0x0105 ⇒ ミッションの指定方向は不正です
        /// 0x0106 ⇒ 未定義のミッションが指定されています
        /// </summary>
        public uint MissionRunningErrorCode { get; set; }

        /// <summary>
        /// ミッション実行結果
        /// </summary>
        public ushort MissionRunningResult { get; set; }

        /// <summary>
        /// 現在の運転状態とステーションNo を直近の記録に追加し、
        /// 最大件数を超えた古い記録を取り除く。
        /// </summary>
        public void QueueAction()
        {
            // The record takes its type from SystemStatus and its station from CurrentStationNo as
            // they stand at this call. Set both properties before calling, or the record mixes old
            // and new readings.
            this.StationStatusQueue.Enqueue(
                new StationAndStatusInfo()
                {
                    Status = this.TransferRobotDetOperationType,
                    CurrentStationNo = this.CurrentStationNo
                });
            // A loop rather than a single dequeue keeps the count at or below the limit even if
            // other callers enqueued at the same time or the queue already held more.
            while( StationStatusQueue.Count > MaxStationStatusQueueCount)
            {
                StationAndStatusInfo item;
                // TryDequeue removes the oldest entry first, so the newest
                // MaxStationStatusQueueCount records survive. For example, the sixth call leaves
                // entries two through six. The item it returns is not used.
                StationStatusQueue.TryDequeue( out item);
            }
        }

        /// <summary>
        /// 台車が接続された時とか、再接続された時に、以前のキューは壊して、
        /// 新たにデータ取得を開始する
        /// </summary>
        public void ResetQueue()
        {
            // After a reconnect, records from the earlier session would otherwise mix with new
            // ones in the recent history.
            StationStatusQueue.Clear();
        }
    }

    /// <summary>
    /// 台車が管理している自動制御中のステーション＋状態（アラーム）
    /// </summary>
    public class StationAndStatusInfo
    {
        /// <summary>
        /// 稼動状態と、異常状態
        /// </summary>
        public TransferRobotDetOperationType Status { get; set; }

        /// <summary>
        /// 自動制御中のステーションNo
        /// </summary>
        public ushort CurrentStationNo { get; set; }
    }

    /// <summary>
    /// ミッションの実行状況
    /// </summary>
    public static class RobotMissionExecStatusMixin
    {
        /// <summary>
        /// ushort から RobotMissionExecStatus の値を返す
        /// </summary>
        /// <param name="value">ミッション実行状態の値</param>
        /// <returns></returns>
        public static RobotMissionExecStatus FromValue( ushort value)
        {
            // Any value not listed maps to Invalid, so an unexpected code from the device never
            // throws here.
            switch( value)
            {
                // The explicit case and the default return the same value. A zero code and an
                // unknown code cannot be told apart from the result alone.
                case 0: return RobotMissionExecStatus.Invalid;
                case 1: return RobotMissionExecStatus.Accepting;
                case 2: return RobotMissionExecStatus.MissionQueAndNotStart;
                case 3: return RobotMissionExecStatus.Executing;
                case 4: return RobotMissionExecStatus.PauseExec;
                case 5: return RobotMissionExecStatus.EndExec;
                case 6: return RobotMissionExecStatus.Canceling;
                default: return RobotMissionExecStatus.Invalid;
            }
        }
    }
}
