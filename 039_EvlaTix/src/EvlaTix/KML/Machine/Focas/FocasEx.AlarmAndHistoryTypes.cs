/*
 * Defines the data types used when reading alarms and the operation history from a CNC through the
 * Focas1 structures, along with a simulated history source for debugging. CncAlmDet holds one
 * alarm, trims its message and classifies it by CNC type. HistoryRecordItem wraps a raw history
 * record, which is either an ODBHIS_data or an ODBOPHIS4. Its constructor works out the timestamp
 * and the user-operation flag once, and GetKeyText renders the record for comparison or logging.
 * HistoryDebugContextBase and HistoryDebugContext stand in for cnc_rdophisno and cnc_rdophistry by
 * building a rolling in-memory record list each time Next is called.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using Ralvero.Common.Data;
using Ralvero.Common;
using EvlaTix.KMLib;
using GalleVio.SqlServerModel;
using System.Collections.Concurrent;
using Ralvero.Common.UI;

namespace EvlaTix.KML.Machine.Focas {
  /// <summary>
  /// CNCデータの取得機能を提供する。
  /// http://www.fanuc.co.jp/product/nc/focas/focas1.htm
  /// 
  /// Visual Studio ソリューションエクスプローラの参照追加の場合、
  ///   C:\FANUC\FOCAS Development Kit V6.5\MDISK02_D\FOCAS_System_library\DLL_files\Fwlib64.dll
  /// </summary>
  public partial class FocasEx : IFocasEx {

    /// <summary>
    /// CNCアラーム詳細
    /// </summary>
    /// <param name="AlmNo">NC アラーム番号</param>
    /// <param name="Type"> アラームタイプ</param>
    /// <param name="Axis"> 軸番号</param>
    /// <param name="MsgLen"> NC アラームメッセージ長さ(文字列のバイト数)</param>
    /// <param name="AlmMsg">NC アラームメッセージ</param>
    public class CncAlmDet {

      /// <param name="almNo">NC アラーム番号</param>
      /// <param name="type"> アラームタイプ</param>
      /// <param name="axis"> 軸番号</param>
      /// <param name="msgLen"> NC アラームメッセージ長さ(文字列のバイト数)</param>
      /// <param name="almMsg">NC アラームメッセージ</param>
      public CncAlmDet(int almNo, short type, short axis, short msgLen, string almMsg) {
        // The fields are stored as given. MsgLen is only applied later, when Validate is called.
        AlmNo = almNo; Type = type; Axis = axis; MsgLen = msgLen; AlmMsg = almMsg;
      }

      /// <summary>
      /// NC アラームメッセージ
      /// </summary>
      public string AlmMsg { get; set; }
      /// <summary>
      /// NC アラーム番号
      /// </summary>
      public int AlmNo { get; set; }
      /// <summary>
      /// 軸番号
      /// </summary>
      public short Axis { get; set; }
      /// <summary>
      /// NC アラームメッセージ長さ(文字列のバイト数)
      /// </summary>
      public short MsgLen { get; set; }
      /// <summary>
      /// アラームタイプ
      /// </summary>
      public short Type { get; set; }

      /// <summary>
      /// バリデーション
      /// </summary>
      public void Validate() {

        // NC アラームメッセージ長さ(文字列のバイト数)が1以上の時は、その長さでメッセージをカットする
        if (MsgLen >= 1) {
          // A MsgLen of zero or less leaves AlmMsg unchanged. A positive MsgLen cuts the message
          // down with the Left extension, so a caller should call Validate before using AlmMsg for
          // display or logging.
          AlmMsg = AlmMsg.Left(MsgLen);
        }
      }

      /// <summary>
      /// ログ用文字列
      /// </summary>
      /// <returns></returns>
      public string ToLogStr() {
        // The alarm Type is not part of this log line, only the length, message, number and axis.
        return string.Format("Len={0} Msg={1} AlmNo={2} Axis={3}", MsgLen, AlmMsg, AlmNo, Axis);
      }

      /// <summary>
      /// アラーム種別判定依頼
      /// </summary>
      /// <param name="type">CNC種類</param>
      /// <returns></returns>
      public bool AlmIsAbnormality(CncType type) {

        // CNCアラーム異常 である否か
        var abnornalityTypes = GetAbnormalityTypeList(type);
        // The result is true when this alarm's Type is one of the three codes for the given CNC
        // type. For example, Type 9 is true on a non-S15 CNC but false on S15, whose codes are 12,
        // 20 and 2.
        return abnornalityTypes.Any(x => x == Type);
      }

      /// <summary>
      /// アラーム異常タイプコード群
      /// </summary>
      /// <param name="type">CNC種類</param>
      /// <returns></returns>
      private List<short> GetAbnormalityTypeList(CncType type) {
        // S15 gets the codes 12, 20 and 2. Every other CncType value falls through to 6, 9 and 5,
        // not only S18.
        return new List<short>() {
          (short)(type.Equals(CncType.S15) ? 12 : 6),  // S15:12 S18:6
          (short)(type.Equals(CncType.S15) ? 20 : 9),  // S15:20 S18:9
          (short)(type.Equals(CncType.S15) ? 2 : 5),   // S15:2 S18:5
        };
      }
    }

    #region 日報

    /// <summary>
    /// A two-minute span, built with the IntMixIn.Minute helper.
    /// </summary>
    private static readonly TimeSpan GetPrgTimeoutMin = Ralvero.Common.Data.IntMixIn.Minute(2);
    /// <summary>
    /// History情報レコードの現在終端より
    /// 過去をさかのぼって読む時に
    /// この個数のブロック単位で読んでいく。
    /// Focas2.cnc_rdophistry4()
    /// </summary>
    private static readonly int HistoryBufferNum = 10;
    /// <summary>
    /// History情報レコードをたどることが出来る最大個数。
    /// Focas2.cnc_rdophisno() の戻り値。
    /// </summary>
    private static readonly int HistoryFindLimit = 65535;
    /// <summary>
    /// historyレコードのフォーマット。
    /// </summary>
    class HistoryRecordItem {
      /// <summary>
      /// History情報レコードの番号。
      /// 数字が大きいほど新しいレコード。
      /// </summary>
      public int No { get; private set; }
      /// <summary>
      /// コンストラクタに渡したObject。
      /// </summary>
      public object DepRec { get; private set; }
      /// <summary>
      /// このレコードの時刻。
      /// </summary>
      public DateOrTime TimeStamp { get; private set; }
      /// <summary>
      /// 操作履歴。
      /// </summary>
      public bool IsUserOperation { get; private set; }

      /// <summary>
      /// No and DepRec must be assigned before the two helper calls, because both of them read
      /// DepRec. TimeStamp and IsUserOperation are computed here once and do not follow later
      /// changes, since the setters are private.
      /// </summary>
      public HistoryRecordItem(int no, object depRec) {
          No = no;
          DepRec = depRec;
          TimeStamp = GetDateOrTime();
          IsUserOperation = GetIsUserOperation();
      }

      /// <summary>
      /// For ODBHIS_data, a date record yields only a date and a time record yields only a time, so
      /// the caller has to combine neighbouring records to get a full moment. For ODBOPHIS4, a date
      /// record carries both the date and the time. Any other type or record yields an empty
      /// DateOrTime with neither part set.
      /// </summary>
      private DateOrTime GetDateOrTime() {
          var data = DepRec as Focas1.ODBHIS_data;
          if (data != null) {

              // rec_type
              // 記録の種類
              // 3: 日付記録
              // 4: 時刻記録
              if (data.rec_type == 3) {
                  // The DateTime constructor throws ArgumentOutOfRangeException if the month or
                  // day is out of range, for example zero.
                  return new DateOrTime().SetDate(data.date_year, data.date_month, data.date_day);
              } else if (data.rec_type == 4) {
                  return new DateOrTime().SetTime(data.time_hour, data.time_minute, data.time_second);
              }
          } else {
              var data4 = DepRec as Focas1.ODBOPHIS4;
              if (data4 != null) {

                  // rec_type
                  // 記録の種類
                  // 3: 日付記録
                  if (data4.rec_head.rec_type == 3) {
                      // SetDate and SetTime both return the same instance, so they can be chained
                      // to fill both parts in one expression.
                      return new DateOrTime().SetDate(data4.rec_date.data.year, data4.rec_date.data.month, data4.rec_date.data.day)
                                             .SetTime(data4.rec_date.data.hour, data4.rec_date.data.minute, data4.rec_date.data.second);
                  }
              }
          }
          return new DateOrTime();
      }

      /// <summary>
      /// レコードの内容が操作履歴か。
      /// </summary>
      /// <returns></returns>
      private bool GetIsUserOperation() {
          // For ODBHIS_data, the types 0, 5 and 10 count as operations. These are the same three
          // types that the debug OpeBlocks generator produces, while OtherBlocks produces only
          // types that return false here.
          var data = DepRec as Focas1.ODBHIS_data;
          if (data != null) {

            // rec_type
            // 0:	MDIキー
            // 5: サーボ切断記録
            // 10:	拡張キー

            if (data.rec_type == 0) {
              return true;
            }
            else if (data.rec_type == 5) {
              return true;
            }
            else if (data.rec_type == 10) {
              return true;
            }
          } else {
              // For ODBOPHIS4, only type 0 counts as an operation. Any other type, or a DepRec of
              // another class, returns false.
              var data4 = DepRec as Focas1.ODBOPHIS4;
              if (data4 != null) {

                  if (data4.rec_head.rec_type == 0) {
                      return true;
                  }
              }
          }
        return false;
      }

      /// <summary>
      /// レコードのキー文字列を取得する。
      /// </summary>
      /// <param name="includeRecNo">レコード通し番号を含めるか</param>
      /// <returns></returns>
      public string GetKeyText(bool includeRecNo = true) {
          // The output has the form "no=N rec_type=T fields". For example, an alarm record with
          // No=7 and includeRecNo=true gives "no=7 rec_type=2 alm_alm_grp=… alm_alm_no=…
          // alm_axis_no=…". Passing false drops the number so that records with the same content
          // produce the same text.
          var data = DepRec as Focas1.ODBHIS_data;
          if (data != null) {
              string recStr = includeRecNo ? $"no={No} rec_type={data.rec_type}"
                                           : $"rec_type={data.rec_type}";
              string recTypeStr = "";

              // The types come in pairs that share a field layout: 0, 5 and 10 use the MDI key
              // fields, 1, 6 and 11 use the signal fields, and 2, 7 and 12 use the alarm fields.
              switch (data.rec_type) {
                  case 0:
                      // 0: MDI キー記録
                      recTypeStr = string.Format("mdi_key_code={0} mdi_pw_flag={1}", data.mdi_key_code, data.mdi_pw_flag);
                      break;
                  case 1:
                      // 1: スイッチ情報記録
                      recTypeStr = string.Format("sgn_sig_name={0} sgn_sig_old={1} sgn_sig_new={2} sgn_sig_no={3}", data.sgn_sig_name, data.sgn_sig_old, data.sgn_sig_new, data.sgn_sig_no);
                      break;
                  case 2:
                      // 2: アラーム記録
                      recTypeStr = string.Format("alm_alm_grp={0} alm_alm_no={1} alm_axis_no={2}", data.alm_alm_grp, data.alm_alm_no, data.alm_axis_no);
                      break;
                  case 3:
                      // 3: 日付記録
                      recTypeStr = string.Format("date_year={0} date_month={1} date_day={2}, date_pw_flag={3}", data.date_year, data.date_month, data.date_day, data.date_pw_flag);
                      break;
                  case 4:
                      // 4: 時刻記録
                      recTypeStr = string.Format("time_hour={0} time_minute={1} time_second={2} time_pw_flag={3}", data.time_hour, data.time_minute, data.time_second, data.time_pw_flag);
                      break;
                  case 5:
                      // 5: サーボ切断記録
                      recTypeStr = string.Format("mdi_key_code={0} mdi_pw_flag={1}", data.mdi_key_code, data.mdi_pw_flag);
                      break;
                  case 6:
                      // 6: システム予約(スイッチ情報記録)
                      recTypeStr = string.Format("sgn_sig_name={0} sgn_sig_old={1} sgn_sig_new={2} sgn_sig_no={3}", data.sgn_sig_name, data.sgn_sig_old, data.sgn_sig_new, data.sgn_sig_no);
                      break;
                  case 7:
                      // 7: システム予約(アラーム記録)
                      recTypeStr = string.Format("alm_alm_grp={0} alm_alm_no={1} alm_axis_no={2}", data.alm_alm_grp, data.alm_alm_no, data.alm_axis_no);
                      break;
                  case 10:
                      // 10: 拡張キー記録
                      recTypeStr = string.Format("mdi_key_code={0} mdi_pw_flag={1}", data.mdi_key_code, data.mdi_pw_flag);
                      break;
                  case 11:
                      // 11: 拡張スイッチ情報記録
                      recTypeStr = string.Format("sgn_sig_name={0} sgn_sig_old={1} sgn_sig_new={2} sgn_sig_no={3}", data.sgn_sig_name, data.sgn_sig_old, data.sgn_sig_new, data.sgn_sig_no);
                      break;
                  case 12:
                      // 12: 拡張アラーム記録
                      recTypeStr = string.Format("alm_alm_grp={0} alm_alm_no={1} alm_axis_no={2}", data.alm_alm_grp, data.alm_alm_no, data.alm_axis_no);
                      break;
                  default:
                      // Types 8 and 9, and any value outside 0 to 12, end up here.
                      recTypeStr = "!!Unknown!!";
                      break;
              }
              return recStr + " " + recTypeStr;
          } else {
              var data4 = DepRec as Focas1.ODBOPHIS4;
              if (data4 != null) {
                  string recStr = includeRecNo ? $"no={No} rec_type={data4.rec_head.rec_type}"
                                               : $"rec_type={data4.rec_head.rec_type}";
                  string recTypeStr = "";
                  // Only MDI key records (0) and date records (3) show their contents here, and
                  // the other known types collapse to a fixed placeholder.
                  switch (data4.rec_head.rec_type) {
                      case 0:
                          // MDIキー記録
                          recTypeStr = string.Format("key_code={0} pw_flag={1} pth_no={2} ex_flag={3} hour={4} minute={5} second={6}", data4.rec_mdi.data.key_code, data4.rec_mdi.data.pw_flag, data4.rec_mdi.data.pth_no, data4.rec_mdi.data.ex_flag, data4.rec_mdi.data.hour, data4.rec_mdi.data.minute, data4.rec_mdi.data.second);
                          break;
                      case 3:
                          // 日付記録
                          recTypeStr = string.Format("evnt_type={0} year={1} month={2} day={3} hour={4} minute={5} second={6}", data4.rec_date.data.evnt_type, data4.rec_date.data.year, data4.rec_date.data.month, data4.rec_date.data.day, data4.rec_date.data.hour, data4.rec_date.data.minute, data4.rec_date.data.second);
                          break;
                      case 1:
                      case 2:
                      case 4:
                      case 5:
                      case 6:
                      case 7:
                      case 8:
                      case 9:
                      case 10:
                      case 11:
                      case 12:
                          // スイッチ情報記録
                          recTypeStr = "Ignore message";
                          break;
                      // Type -1 leaves recTypeStr empty, so the result ends with a trailing space
                      // after the rec_type.
                      case -1:
                          // データなし
                          break;
                      default:
                          recTypeStr = "!! Unknown !!";
                          break;
                  }
                  return recStr + " " + recTypeStr;
              } else {
                  // A DepRec of neither known type has no key text at all.
                  return "";
              }
          }
      }

      /// <summary>
      /// TimeStamp用クラス
      /// </summary>
      public class DateOrTime {
          /// <summary>
          /// HasDate and HasTime only become true through SetDate and SetTime, and they never go
          /// back to false.
          /// </summary>
          public bool HasDate { get; private set; }
          public bool HasTime { get; private set; }
          public DateTime Date { get; private set; }
          public TimeSpan Time { get; private set; }

          /// <summary>
          /// The value is true when either part has been set.
          /// </summary>
          public bool IsEmpty { get { return HasDate || HasTime; } }

          /// <summary>
          /// With only a time set, Date stays at default(DateTime), so the result is that time on
          /// DateTime.MinValue's day. With only a date set, the result is midnight on that date.
          /// </summary>
          public DateTime DateTime { get { return Date + Time; } }

          public DateOrTime SetDate(int yyyy, int mm, int dd) {
              HasDate = true;
              // The DateTime and TimeSpan constructors throw ArgumentOutOfRangeException on
              // out-of-range parts.
              Date = new DateTime(yyyy, mm, dd);
              return this;
          }
          public DateOrTime SetTime(int hh, int mm, int ss) {
              HasTime = true;
              Time = new TimeSpan(hh, mm, ss);
              return this;
          }
      }
    }

    /// <summary>
    /// Pairs a found history record, or null, with a running count. IsCaptured depends only on Item
    /// and not on TotalCount.
    /// </summary>
    class RecordCaptureInfo {
      public int TotalCount { get; set; }
      /// <summary>
      /// あったらレコードへの参照。なかったらnull。
      /// </summary>
      public HistoryRecordItem Item { get; set; }

      /// <summary>
      /// 目的のレコードが見つかっているか。
      /// </summary>
      public bool IsCaptured { get { return Item != null; } }
    }
    #endregion

    #region 日報(デバッグ用)

    /// <summary>
    /// Simulates a CNC history buffer for a record type TRecType. Records stays null until the
    /// first call to Next, so Next must run before cnc_rdophisno or cnc_rdophistry is used.
    /// NextCount counts the calls to Next and picks which blocks are added.
    /// </summary>
    abstract class HistoryDebugContextBase<TRecType> {
      public System.Collections.Generic.List<TRecType> AddRecords;
      public System.Collections.Generic.List<TRecType> Records;
      protected int NextCount = 0;

      /// <summary>
      /// レコードの総個数を取得する。
      /// </summary>
      /// <param name="FlibHndl"></param>
      /// <param name="hisno"></param>
      /// <returns></returns>
      public short cnc_rdophisno(ushort FlibHndl, out ushort hisno) {
        // The total is reported as Records.Count, which Next keeps at 100 or fewer, and 0 is
        // returned as the result code.
        hisno = (ushort)Records.Count;
        return 0;
      }

      /// <summary>
      /// 日報データを複数件取得する。
      /// </summary>
      /// <param name="FlibHndl"></param>
      /// <param name="s_no"></param>
      /// <param name="e_no"></param>
      /// <param name="length"></param>
      /// <param name="odbhis"></param>
      /// <returns></returns>
      public virtual short cnc_rdophistry(ushort FlibHndl, ushort s_no, ushort e_no, ushort length, ref Focas1.ODBHIS odbhis) {
        // The base implementation throws NotSupportedException, so a subclass has to override this
        // method to serve reads.
        throw new NotSupportedException();
      }

      /// <summary>
      /// 日報データを複数件取得する。（Focas2互換）
      /// </summary>
      /// <param name="FlibHndl"></param>
      /// <param name="s_no"></param>
      /// <param name="e_no"></param>
      /// <param name="length"></param>
      /// <param name="odbhis4"></param>
      /// <returns></returns>
      public virtual short cnc_rdophistry4(ushort FlibHndl, ushort s_no, ref ushort e_no, ref ushort length, ref List<Focas1.ODBOPHIS4> odbhis4) {
        throw new NotSupportedException();
      }

      /// <summary>
      /// Each call puts a fresh batch in AddRecords and appends it to Records. The first call adds
      /// 10 other, 10 operation and 1 time record, which is 21 in all.
      /// </summary>
      public void Next() {
        NextCount++;

        AddRecords = new System.Collections.Generic.List<TRecType>();

        if (NextCount == 1) {
          Records = new System.Collections.Generic.List<TRecType>();
          AddRecords.AddRange(OtherBlocks(10));
          AddRecords.AddRange(OpeBlocks(10));
          AddRecords.AddRange(TimeBlocks(1));
        } else {
          // On later calls, the remainder of NextCount divided by 3 picks the batch. A remainder
          // of 1 adds 10 other records and 1 time record, 2 adds 10 operation records and 1 time
          // record, and 0 adds nothing. For example, call 4 adds 11 records and call 6 adds none.
          switch (NextCount % 3) {
            case 1:
              AddRecords.AddRange(OtherBlocks(10));
              AddRecords.AddRange(TimeBlocks(1));
              break;
            case 2:
              AddRecords.AddRange(OpeBlocks(10));
              AddRecords.AddRange(TimeBlocks(1));
              break;
            case 0:
              break;
          }

          // Every fifth call also appends one date record. Call 5 therefore adds 11 plus 1, which
          // is 12, and call 15 adds only that one date record.
          if (NextCount % 5 == 0) {
            AddRecords.AddRange(DateBlocks(1));
          }
        }
        Records.AddRange(AddRecords);

        // The oldest entries are dropped from the front until 100 remain. Each record's 1-based
        // position therefore moves down as new records arrive.
        while (Records.Count > 100) {
          Records.RemoveAt(0);
        }
      }
      /// <summary>
      /// The four block generators throw NotSupportedException unless a subclass overrides them,
      /// and Next calls them according to NextCount.
      /// </summary>
      protected virtual System.Collections.Generic.List<TRecType> TimeBlocks(int count) {
        throw new NotSupportedException();
      }
      protected virtual System.Collections.Generic.List<TRecType> DateBlocks(int count) {
        throw new NotSupportedException();
      }
      protected virtual System.Collections.Generic.List<TRecType> OpeBlocks(int count) {
        throw new NotSupportedException();
      }
      protected virtual System.Collections.Generic.List<TRecType> OtherBlocks(int count) {
        throw new NotSupportedException();
      }
      public virtual string GetHistoryDataSummary() {
        throw new NotSupportedException();
      }
    }
    partial class HistoryDebugContext : HistoryDebugContextBase<Focas1.ODBHIS_data>, IHistoryDebugContext {
      #region IHistoryDebugContext 実装

      /// <summary>
      /// s_no and e_no are 1-based and inclusive positions in Records. For example, s_no=3 and
      /// e_no=12 skip 2 and take 10, which puts Records[2] through Records[11] into data1 through
      /// data10. Items beyond the tenth are ignored, and the result code is always 0.
      /// </summary>
      public override short cnc_rdophistry(ushort FlibHndl, ushort s_no, ushort e_no, ushort length, ref Focas1.ODBHIS odbhis) {
        // s_no番目からe_no番目までのデータを取得して、odbhisに格納していく
        // 最大10件
        var recs = new List<Focas1.ODBHIS_data>();
        recs.Add(odbhis.data.data1);
        recs.Add(odbhis.data.data2);
        recs.Add(odbhis.data.data3);
        recs.Add(odbhis.data.data4);
        recs.Add(odbhis.data.data5);
        recs.Add(odbhis.data.data6);
        recs.Add(odbhis.data.data7);
        recs.Add(odbhis.data.data8);
        recs.Add(odbhis.data.data9);
        recs.Add(odbhis.data.data10);

        // The requested range is echoed back as given, even when Records holds fewer items.
        odbhis.s_no = s_no;
        odbhis.e_no = e_no;
        var itemsSorted = Records.Skip(s_no - 1).Take(e_no - s_no + 1).ToList();
        // When the range yields fewer than ten items, the remaining data slots keep the values
        // they had in the odbhis that was passed in.
        for (int i = 0; i < itemsSorted.Count; i++) {
          var item = itemsSorted[i];
          switch (i) {
            case 0: odbhis.data.data1 = item; break;
            case 1: odbhis.data.data2 = item; break;
            case 2: odbhis.data.data3 = item; break;
            case 3: odbhis.data.data4 = item; break;
            case 4: odbhis.data.data5 = item; break;
            case 5: odbhis.data.data6 = item; break;
            case 6: odbhis.data.data7 = item; break;
            case 7: odbhis.data.data8 = item; break;
            case 8: odbhis.data.data9 = item; break;
            case 9: odbhis.data.data10 = item; break;
            default: break;
          }
        }
        return 0;
      }
      /// <summary>
      /// Builds one type-4 time record from the local clock, with time_pw_flag drawn by
      /// Utils.GetRandom between 0 and 1. Because the list holds only that one record, all count
      /// entries are the same instance.
      /// </summary>
      protected override System.Collections.Generic.List<Focas1.ODBHIS_data> TimeBlocks(int count) {
        var now = DateTime.Now;
        var rec = new Focas1.ODBHIS_data() {
          rec_type = 4,
          time_hour = (sbyte)now.Hour,
          time_minute = (sbyte)now.Minute,
          time_second = (sbyte)now.Second,
          time_pw_flag = Utils.GetRandom<sbyte>(0, 1, 1),
        };
        var recs = new[] { rec }.ToList();
        // The random index into a one-element list is always 0.
        return Enumerable.Range(0, count).Select(x => recs[Utils.GetRandom<int>(0, recs.Count - 1, 1)]).ToList();
      }
      /// <summary>
      /// The year is stored as an offset from 2000 in an sbyte. The record has type 3, so
      /// GetDateOrTime reads it as a date-only record.
      /// </summary>
      protected override System.Collections.Generic.List<Focas1.ODBHIS_data> DateBlocks(int count) {
        var now = DateTime.Now;
        var rec = new Focas1.ODBHIS_data() {
          rec_type = 3,
          date_year = (sbyte)(now.Year - 2000),
          date_month = (sbyte)now.Month,
          date_day = (sbyte)now.Day,
          date_pw_flag = Utils.GetRandom<sbyte>(0, 1, 1),
        };
        var recs = new[] { rec }.ToList();
        return Enumerable.Range(0, count).Select(x => recs[Utils.GetRandom<int>(0, recs.Count - 1, 1)]).ToList();
      }
      /// <summary>
      /// Creates one instance of each operation type, 0, 5 and 10, with a random key code and power
      /// flag. The count entries are random picks from these three, so repeated entries share an
      /// instance.
      /// </summary>
      protected override System.Collections.Generic.List<Focas1.ODBHIS_data> OpeBlocks(int count) {
        var rec1 = new Focas1.ODBHIS_data() {
          rec_type = 0,
          mdi_key_code = Utils.GetRandom<byte>(0, 255, 1),
          mdi_pw_flag = Utils.GetRandom<byte>(0, 1, 1),
        };
        var rec2 = new Focas1.ODBHIS_data() {
          rec_type = 5,
          mdi_key_code = Utils.GetRandom<byte>(0, 255, 1),
          mdi_pw_flag = Utils.GetRandom<byte>(0, 1, 1),
        };
        var rec3 = new Focas1.ODBHIS_data() {
          rec_type = 10,
          mdi_key_code = Utils.GetRandom<byte>(0, 255, 1),
          mdi_pw_flag = Utils.GetRandom<byte>(0, 1, 1),
        };
        var recs = new[] { rec1, rec2, rec3 }.ToList();
        return Enumerable.Range(0, count).Select(x => recs[Utils.GetRandom<int>(0, recs.Count - 1, 1)]).ToList();
      }
      /// <summary>
      /// Each record has only rec_type set, chosen at random from the switch and alarm types 1, 2,
      /// 6, 7, 11 and 12. GetIsUserOperation reports none of these as an operation.
      /// </summary>
      protected override System.Collections.Generic.List<Focas1.ODBHIS_data> OtherBlocks(int count) {
        var recs = new[] { 1, 2, 6, 7, 11, 12 }.Select(x => new Focas1.ODBHIS_data() { rec_type = (short)x }).ToList();
        return Enumerable.Range(0, count).Select(x => recs[Utils.GetRandom<int>(0, recs.Count - 1, 1)]).ToList();
      }
      #endregion
    }
    #endregion


  }
}
