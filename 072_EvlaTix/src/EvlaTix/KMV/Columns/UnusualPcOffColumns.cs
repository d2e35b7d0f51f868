/*
 * Describes one abnormal PC shutdown event as a grid row: application, event type and time, the
 * machine's place from country down to equipment, client address, controller details, PC hardware,
 * server connection type and usage time. Several values are held twice, as a hidden typed property
 * and a displayed string with the same Resource number: EventType at 3, LocalDate at 5,
 * ServerConnectionType at 25 and TotalUsageTime at 26. LocalDate is also shown under Resource 4
 * through JpDateTime. Id and ClientIpAddress use text Resource keys instead of numbers.
 */
using System;
using EvlaTix.KMV.DataSources;
using GalleVio.Enums;
using Ralvero.Common.Data;

/// <summary>
/// 異常PC終了情報
/// BellProSummaryをベースにしている。
/// </summary>

namespace EvlaTix.KMV.Columns
{
    /// <summary>
    /// Every settable string property starts as an empty string, and only Id is marked IsDetail =
    /// true.
    /// </summary>
    public class UnusualPcOffColumns : ColumnsBase, IMcColumns
    {
        /// <summary>
        /// ユニークなID
        /// </summary>
        [GridDisplayAttribute(IsDetail = true, Resource = "Id", IsDisplay = false)]
        public string Id { get; set; } = "";

        #region 機械情報以外表示項目
        // 表示順で定義する
        // ユーザ情報、日付情報、機械情報は、機械選択の機械情報を優先する。

        /// <summary>
        /// アプリケーション名称
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 1)]
        public string AppName {get;set;} = "";

        /// <summary>
        /// アプリケーションバージョン
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 2)]
        public string Version {get;set;} = "";

        /// <summary>
        /// Event種類
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 3, IsDisplay = false)]
        public MailNotificationType EventType { get; set; } = MailNotificationType.UnusualPcOff;

        /// <summary>
        /// Text form of EventType from MailNotificationTypeMixin.Name, sharing Resource 3 with the
        /// hidden enum. Because EventType defaults to UnusualPcOff, a row built without setting it
        /// still shows that event's name.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 3)]
        public string EventTypeStr => MailNotificationTypeMixin.Name(EventType);

        /// <summary>
        /// 発生日時 日本時間表示
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 4)]
        public String LocalDateJpStr => LocalDate.JpDateTime().ToString("yyyy/MM/dd HH:mm:ss");

        /// <summary>
        /// 発生日時
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 5)]
        public String LocalDateStr => LocalDate.ToString("yyyy/MM/dd HH:mm:ss");

        /// <summary>
        /// 発生日時
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 5, IsDisplay = false)]
        public DateTimeOffset LocalDate { get; set; }


        #endregion

        #region 接続情報


        /// <summary>
        /// Terminal name, followed by the machine id and its location from country to equipment
        /// name, as Resources 6 through 13 in declaration order.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 6)]
        public string PcName {get;set;} = "";


        /// <summary>
        /// Machine number, left as an ordinary column (IsDetail = false), whereas
        /// ConsumableChangeColumns and CraneInspectionColumns mark McId as detail.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 7)]
        public string McId {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 8)]
        public string Country {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 9)]
        public string Company {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 10)]
        public string Factory {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 11)]
        public string Building {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 12)]
        public string LineName {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 13)]
        public string EquipmentName {get;set;} = "";

        /// <summary>
        /// 端末のIPアドレス
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = "Global IP")]
        public string ClientIpAddress {get;set;} = "";

        #region メカ情報
        /// <summary>
        /// Controller and CNC details, as Resources 14 to 20 in declaration order.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 14)]
        public string ControllerNameWithGui {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 15)]
        public string McType {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 16)]
        public string FocusType {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 17)]
        public string CncType {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 18)]
        public string CncSeries {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 19)]
        public string CncSubVer {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 20)]
        public string CncCommType {get;set;} = "";

        #endregion


        #region PC情報

        /// <summary>
        /// PC hardware and OS fields, as Resources 21 to 24.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 21)]
        public string PcManufacture {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 22)]
        public string PcModel {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 23)]
        public string PcSkuNumber {get;set;} = "";


        [GridDisplayAttribute(IsDetail = false, Resource = 24)]
        public string PcOsVersion { get; set; } = "";

        #endregion

        #endregion

        /// <summary>
        /// 接続サーバー種類
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 25, IsDisplay = false)]
        public GalleVio.Enums.ServerConnectionType ServerConnectionType { get; set; }

        /// <summary>
        /// 接続サーバー種類【文字列】
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 25)]
        public string ServerConnectionTypeStr => ServerConnectionType.Name();

        /// <summary>
        /// 使用料【分】
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 26, IsDisplay = false)]
        public Nullable<double> TotalUsageTime { get; set; }

        /// <summary>
        /// 使用料【分】【文字列】
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 26)]
        public string TotalUsageTimeStr
        {
            get
            {
                // A null usage time shows as an empty cell rather than 0.0, which keeps an
                // unrecorded time distinct from zero minutes.
                if (TotalUsageTime != null)
                {
                    // Formats to one decimal place in the current culture, e.g. 12.34 gives 12.3
                    // and 5 gives 5.0.
                    return TotalUsageTime.Value.ToString("0.0");
                }
                else
                {
                    return "";
                }
            }
        }

        #region IMcCoumns
        /// <summary>
        /// This class has no EquipmentType property, so IMcColumns callers always get an empty
        /// string, whereas ConsumableChangeColumns forwards its own value.
        /// </summary>
        string IMcColumns.EquipmentType => "";
        #endregion

        /// <summary>
        /// Returns null for every graphItemInfo without reading it; no property here carries a
        /// GraphDisplayAttribute.
        /// </summary>
        public override Object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            return null;
        }
    }
}
