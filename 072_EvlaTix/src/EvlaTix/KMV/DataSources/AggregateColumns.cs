/*
 * Holds one row of aggregated figures for a piece of equipment. Each row carries the aggregation
 * period and last-update time, the equipment's location and model fields, comment counts with
 * their name lists, time totals and the rates derived from them, and alarm, welding, search,
 * set-current, potential, worker and energy values. Each public property carries a GridDisplay
 * attribute giving its resource number, column order, visibility, sortability, detail flag and
 * display format. Many also carry GraphDisplay flags: some mark a property as a grouping or label
 * axis (IsLineX, IsCircleGroup, IsLabel), others as a plotted or aggregated value (IsPointX,
 * IsPointY, IsLineY, IsCircleAggregate). Logic is limited to a few read-only properties that turn
 * stored values into text or a total, fixed IWattMeterColumns support flags, and a
 * BeforeGetGraphValue override that returns null.
 */
using GalleVio.EnOceans;
using Ralvero.Common.Data;
using EvlaTix.KMV.Columns;
using GalleVio;
using GalleVio.AzureDb;
using System;
using System.Collections.Generic;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// Nearly every member is an auto-property with no validation, so any value is stored exactly
    /// as assigned, including negative times or rates above one. The only defaults with a stated
    /// meaning are the -1 of ChatterVibrationPotential and DataGetSuccessPercent, and the start
    /// date behind StandardCCCreateDateStr.
    /// </summary>
    public class AggregateColumns : ColumnsBase, IWattMeterColumns, IMcColumns
    {
        /// <summary>
        /// Hidden, not sortable and without GraphDisplay, so it stays on the row without appearing
        /// as a grid column or graph role. Left unset, it holds default(AggregateType), the enum
        /// value at zero.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 1, IsDisplay = false, IsSortEnable = false)]
        public AggregateType AggregateUnit { get; set; }                                                  //集計単位
        /// <summary>
        /// "yy/MM/dd HH:mm:ss" writes a two-digit year and a 24-hour clock with no AM/PM marker.
        /// IsLineX is its only graph flag, so it can serve as a line-graph X axis but not as a
        /// plotted value.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 2, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(IsLineX = true)]
        public DateTime AggregateFrom { get; set; }                                                       //集計開始日付
        /// <summary>
        /// Uses the same display format and X-axis-only graph role as AggregateFrom, one column to
        /// its right.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(IsLineX = true)]
        public DateTime AggregateTo { get; set; }                                                         //集計終了日付
        /// <summary>
        /// Formatted like the two period bounds and also limited to a line-graph X role. As a
        /// DateTime it is never null; unset, it is DateTime.MinValue.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 4, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(IsLineX = true)]
        public DateTime UpdateDate { get; set; }                                                          //最終データ受信日
        /// <summary>
        /// Unlike the neighbouring location columns, this one is a detail column and has no
        /// GraphDisplay, so it offers no graph axis. As a string with no initializer it starts as
        /// null.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 5, ColumnOrder = 5, IsDisplay = true, IsSortEnable = true)]
        public string McId { get; set; }                                                                  //設備ID
                                                                                                         
        /// <summary>
        /// Country through EquipmentName are the six strings that add IsLabel to the IsLineX and
        /// IsCircleGroup grouping flags. Each takes the next Resource and ColumnOrder value, from 6
        /// to 11.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 6, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Country { get; set; }                                                               //国
        /// <summary>
        /// Same attribute shape as Country, one position later.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 7, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Company { get; set; }                                                               //会社
        /// <summary>
        /// Same attribute shape as Country, at position 8.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 8, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Factory { get; set; }                                                               //工場
        /// <summary>
        /// Same attribute shape as Country, at position 9.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 9, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Building { get; set; }                                                              //棟
        /// <summary>
        /// Same attribute shape as Country, at position 10.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 10, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string LineName { get; set; }                                                              //ライン名
        /// <summary>
        /// Last of the six IsLabel columns; the identity strings after it drop that flag.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 11, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string EquipmentName { get; set; }                                                         //設備名

        /// <summary>
        /// EquipmentType and MachineType keep the line-X and pie-group roles but not IsLabel.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string EquipmentType { get; set; }                                                         //設備種別
        /// <summary>
        /// Same grouping flags as EquipmentType, at Resource and ColumnOrder 13.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string MachineType { get; set; }                                                           //機種名

        /// <summary>
        /// NcModelNo1 and NcModelNo2 are grouping-only strings, without IsLabel, at positions 14
        /// and 15.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 14, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string NcModelNo1 { get; set; }                                                            //NC型番①
        /// <summary>
        /// Same attributes as NcModelNo1 with the next Resource and ColumnOrder; it starts as null
        /// like the other uninitialized strings.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 15, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string NcModelNo2 { get; set; }
        /// <summary>
        /// The raw flag is hidden but sortable. The visible text at ColumnOrder 17 shares its
        /// Resource 16 and is not sortable, so this pair splits sorting and display across two
        /// properties.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 16, IsDisplay = false, IsSortEnable = true)]
        public bool ToolPresence { get; set; }                                                            //工具有無
        /// <summary>
        /// Read-only and recomputed on every read by passing ToolPresence to CommonColumns.ToTF.
        /// Setting ToolPresence is the only way to change this text. It is displayed and usable as
        /// a line-X or pie group, but not sortable.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 17, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string ToolPresenceStr => CommonColumns.ToTF(ToolPresence);                          //工具有無
        /// <summary>
        /// Same split as ToolPresence: a hidden sortable bool at ColumnOrder 18 that shares
        /// Resource 17 with the text column after it.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 18, IsDisplay = false, IsSortEnable = true)]
        public bool TorquePresence { get; set; }                                                          //トルク有無
        /// <summary>
        /// Derived text for TorquePresence through the same CommonColumns.ToTF call. It is shown at
        /// ColumnOrder 19 and cannot be sorted.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 19, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string TorquePresenceStr => CommonColumns.ToTF(TorquePresence);                          //トルク有無
        /// <summary>
        /// An integer count flagged as a plotted point, line Y and pie aggregate value. It has no
        /// Format, so the grid shows it with default integer formatting, for example 12 as "12".
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 20, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public int ProgramCount { get; set; }                                                             //NCプログラム数
        /// <summary>
        /// ProgramNames is a string and, like the comment names, is graphable as an X or pie
        /// group.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 57, ColumnOrder = 21, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string ProgramNames { get; set; }                                                          //NCプログラム名


        /// <summary>
        /// The comment counts (PartNum, PartName, Process, Material, PauseReason) use Resources 19
        /// to 23. Their name-list columns use Resources 58 to 62. ColumnOrder still alternates
        /// count and names from 22 through 31, so each count sits next to its list.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 22, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public int PartNumCommentCount { get; set; }                                                      //部品番号設定件数
        /// <summary>
        /// The string partner of PartNumCommentCount; it is a grouping value (line X, pie group),
        /// not a plotted one.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 58, ColumnOrder = 23, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string PartNumCommentNames { get; set; }                                                   //部品番号名名
        /// <summary>
        /// Count column at ColumnOrder 24; its names column follows at 25 with Resource 59.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 24, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public int PartNameCommentCount { get; set; }                                                     //部品名称設定件数
        /// <summary>
        /// Name list for PartNameCommentCount, carrying the same grouping flags as the other names
        /// columns.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 59, ColumnOrder = 25, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string PartNameCommentNames { get; set; }

        /// <summary>
        /// Count column at ColumnOrder 26, paired with ProcessCommentNames at 27.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 26, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public int ProcessCommentCount { get; set; }                                                      //工程名設定件数

        /// <summary>
        /// Grouping string for the process count, at Resource 60.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 60, ColumnOrder = 27, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string ProcessCommentNames { get; set; }                                                   //工程名
        /// <summary>
        /// Count column at ColumnOrder 28, paired with MaterialCommentNames at 29.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 28, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public int MaterialCommentCount { get; set; }                                                     //材質名設定件数

        /// <summary>
        /// Grouping string for the material count, at Resource 61.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 61, ColumnOrder = 29, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string MaterialCommentNames { get; set; }                                                  //材質名
        /// <summary>
        /// Count column at ColumnOrder 30, paired with PauseReasonCommentNames at 31.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 30, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public int PauseReasonCommentCount { get; set; }                                                  //一時停止対策設定件数

        /// <summary>
        /// Last of the five names columns, at Resource 62 and ColumnOrder 31.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 62, ColumnOrder = 31, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string PauseReasonCommentNames { get; set; }                                               //一時停止対策名
        /// <summary>
        /// "P3" multiplies by 100 and keeps three decimals, so the stored value is a fraction. For
        /// example, 0.12345 shows as about "12.345 %" and 1 as "100.000 %", with the symbol's
        /// spacing following the current culture.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 32, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PartNumCommentPer { get; set; }                                                     //部品番号設定率
        /// <summary>
        /// Fraction shown with P3, at ColumnOrder 33.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 25, ColumnOrder = 33, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PartNameCommentPer { get; set; }                                                    //部品名称設定率
        /// <summary>
        /// Fraction shown with P3, at ColumnOrder 34.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 34, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double ProcessCommentPer { get; set; }                                                     //工程名設定率
        /// <summary>
        /// Fraction shown with P3, at ColumnOrder 35.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 35, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double MaterialCommentPer { get; set; }                                                    //材質名設定率
        /// <summary>
        /// Last of the five comment-setting rates, at ColumnOrder 36.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 28, ColumnOrder = 36, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PauseReasonCommentPer { get; set; }                                                 //一時停止対策名設定率

        /// <summary>
        /// Also a P3 fraction. A stored 0.875 reads as about "87.500 %".
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 29, ColumnOrder = 37, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double RunningTimeRate { get; set; }                                                       //連続稼働率
        /// <summary>
        /// P3 fraction at ColumnOrder 38, carrying the same graph value flags as the other rates.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 38, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PowerOnTimeRate { get; set; }                                                       //電源ON率

        /// <summary>
        /// "0.000" rounds to three decimals and pads with zeros. For example, 12.34567 shows as
        /// "12.346" and 3 as "3.000". The code sets no unit.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 39, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double RunningTime { get; set; }                                                           //総稼働時間
        /// <summary>
        /// Three-decimal time value with the full set of graph value flags.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 40, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PowerOnTime { get; set; }                                                           //電源ON時間
        /// <summary>
        /// Three-decimal time value at ColumnOrder 41.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 33, ColumnOrder = 41, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double OperationTime { get; set; }                                                         //操業時間
        /// <summary>
        /// Three-decimal time value at ColumnOrder 42.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 34, ColumnOrder = 42, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double CutTime { get; set; }                                                               //切削時間
        /// <summary>
        /// Three-decimal time value at ColumnOrder 43.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 35, ColumnOrder = 43, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double FastFeedTime { get; set; }                                                          //早戻し時間
        /// <summary>
        /// Three-decimal time value at ColumnOrder 44.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 36, ColumnOrder = 44, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double OtherTime { get; set; }                                                             //その他時間

        /// <summary>
        /// Shares ColumnOrder 44 with OtherTime and uses Resource 87, outside the 36–39 run around
        /// it.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 87, ColumnOrder = 44, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double WarmUpTime { get; set; }                                                            // ウォームアップ時間
        /// <summary>
        /// Three-decimal time value; the ColumnOrder sequence resumes at 45 here.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 45, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PauseTime { get; set; }                                                             //一時停止時間
        /// <summary>
        /// Three-decimal time value at ColumnOrder 46.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 46, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double StopTime { get; set; }                                                              //停止時間
        /// <summary>
        /// Three-decimal time value at ColumnOrder 47.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 39, ColumnOrder = 47, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double McPowerOffTime { get; set; }                                                        //工作機械電源OFF時間
        /// <summary>
        /// Three-decimal time value at ColumnOrder 48.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 40, ColumnOrder = 48, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PcPowerOffTime { get; set; }                                                        //PC電源OFF時間
        /// <summary>
        /// Last time column in this block that carries GraphDisplay flags.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 41, ColumnOrder = 49, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double ExternalCutTime { get; set; }                                                       //外部切削時間
        /// <summary>
        /// WeldTime through ErrorStopTime have GridDisplay only. They appear as sortable
        /// three-decimal grid columns but have no graph role of any kind.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 63, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double WeldTime { get; set; }                                                              //溶接時間
        /// <summary>
        /// Grid-only three-decimal time at ColumnOrder 51.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 64, ColumnOrder = 51, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double MoveTime { get; set; }                                                              //移動時間
        /// <summary>
        /// Grid-only three-decimal time at ColumnOrder 52.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 65, ColumnOrder = 52, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double WaitTime { get; set; }                                                              //待機時間
        /// <summary>
        /// Grid-only three-decimal time at ColumnOrder 53.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 66, ColumnOrder = 53, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double TeachingTime { get; set; }                                                          //ティーチング時間
        /// <summary>
        /// Grid-only three-decimal time at ColumnOrder 54.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 67, ColumnOrder = 54, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double CleanerTime { get; set; }                                                           //クリーナ時間
        /// <summary>
        /// Grid-only three-decimal time at ColumnOrder 55.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 68, ColumnOrder = 55, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double WireCutTime { get; set; }                                                           //ワイヤカット時間
        /// <summary>
        /// Grid-only column at ColumnOrder 56 with Resource 72.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 72, ColumnOrder = 56, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double ChipChangeTime { get; set; }                                                        //チップ交換時間
        /// <summary>
        /// Grid-only column at ColumnOrder 57 with Resource 82.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 82, ColumnOrder = 57, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double RetryTime { get; set; }                                                             //リトライ時間
        /// <summary>
        /// Grid-only column at ColumnOrder 58 with Resource 69.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 69, ColumnOrder = 58, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double SearchTime { get; set; }                                                            //探り動作時間
        /// <summary>
        /// Grid-only column at ColumnOrder 59 with Resource 70.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 70, ColumnOrder = 59, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double PlanStopTime { get; set; }                                                          //計画停止時間
        /// <summary>
        /// Grid-only column at ColumnOrder 60. The twelve time properties after it, GougingTime
        /// through StagnationTime, reuse ColumnOrder 60.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 71, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double ErrorStopTime { get; set; }                                                         //異常停止時間

        // Sprint#74-1迄の不具合修正で追加する作業項目
        [GridDisplay(IsDetail = false, Resource = 88, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double GougingTime { get; set; }
        /// <summary>
        /// Grid-only three-decimal time. Like GougingTime, ChiselTime and AirTime, it uses
        /// ColumnOrder 60 and has its own Resource in the range 88 to 91.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 89, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double GrinderTime { get; set; }
        /// <summary>
        /// Grid-only, ColumnOrder 60, Resource 90.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 90, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double ChiselTime { get; set; }
        /// <summary>
        /// Grid-only, ColumnOrder 60, Resource 91.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 91, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double AirTime { get; set; }

        // Sprint#74-2で追加する作業項目
        [GridDisplay(IsDetail = false, Resource = 92, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double PositioningTime { get; set; }
        /// <summary>
        /// Grid-only, ColumnOrder 60, Resource 93. It sits between PositioningTime (92) and
        /// RingSensorTime (94).
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 93, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double MoveAndWaitTime { get; set; }
        /// <summary>
        /// Grid-only, ColumnOrder 60, Resource 94.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 94, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double RingSensorTime { get; set; }

        // Sprint#78追加する作業項目
        [GridDisplay(IsDetail = false, Resource = 95, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double PowerMeasTime { get; set; }
        /// <summary>
        /// PowerMeasTime through StagnationTime take Resources 95 to 99 and keep ColumnOrder 60 and
        /// the three-decimal format.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 96, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double NetWorkTime { get; set; }
        /// <summary>
        /// Grid-only, ColumnOrder 60, Resource 97.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 97, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double AncillaryWorkTime { get; set; }
        /// <summary>
        /// Grid-only, ColumnOrder 60, Resource 98.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 98, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double StagnationInWorkTime { get; set; }
        /// <summary>
        /// Last grid-only time column. Its name matches StagnationSupport, TotalStagnationEnergy
        /// and StagnationPm1Avg.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 99, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double StagnationTime { get; set; }

        /// <summary>
        /// CutTimeRate through ExternalCutTimeRate form one run at ColumnOrder 61 to 68. All are P3
        /// fractions: 0.4 shows as "40.000 %".
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 42, ColumnOrder = 61, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double CutTimeRate { get; set; }                                                           //切削時間稼働率
        /// <summary>
        /// P3 fraction at ColumnOrder 62.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 43, ColumnOrder = 62, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double FastFeedTimeRate { get; set; }                                                      //早戻し時間稼働率
        /// <summary>
        /// P3 fraction at ColumnOrder 63.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 44, ColumnOrder = 63, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double OtherTimeRate { get; set; }                                                         //他時間稼働率
        /// <summary>
        /// P3 fraction at ColumnOrder 64.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 45, ColumnOrder = 64, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PauseTimeRate { get; set; }                                                         //一時停止時間稼働率
        /// <summary>
        /// P3 fraction at ColumnOrder 65.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 46, ColumnOrder = 65, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double StopTimeRate { get; set; }                                                          //停止時間稼働率
        /// <summary>
        /// P3 fraction at ColumnOrder 66.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 47, ColumnOrder = 66, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double McPowerOffTimeRate { get; set; }                                                    //工作機械電源OFF時間稼働率
        /// <summary>
        /// P3 fraction at ColumnOrder 67.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 48, ColumnOrder = 67, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PcPowerOffTimeRate { get; set; }                                                    //PC電源OFF時間稼働率
        /// <summary>
        /// Last of the rate run, at ColumnOrder 68.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 49, ColumnOrder = 68, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double ExternalCutTimeRate { get; set; }                                                   //外部切削時間稼働率
        /// <summary>
        /// The PerPowerOn properties occupy ColumnOrder 69 to 74. All are P3 fractions, so a stored
        /// 0.25 reads as "25.000 %".
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 50, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double CutTimePerPowerOn { get; set; }                                                     //電源ON時間切削時間割合
        /// <summary>
        /// P3 fraction at ColumnOrder 70.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 51, ColumnOrder = 70, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double FastFeedTimePerPowerOn { get; set; }                                                //電源ON時間早戻し時間割合
        /// <summary>
        /// P3 fraction at ColumnOrder 71.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 52, ColumnOrder = 71, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double OtherTimePerPowerOn { get; set; }                                                   //電源ON時間他時間割合
        /// <summary>
        /// P3 fraction at ColumnOrder 72.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 53, ColumnOrder = 72, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double PauseTimePerPowerOn { get; set; }                                                   //電源ON時間一時停止時間割合
        /// <summary>
        /// P3 fraction at ColumnOrder 73.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 54, ColumnOrder = 73, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double StopTimePerPowerOn { get; set; }                                                    //電源ON時間停止時間割合
        /// <summary>
        /// Last PerPowerOn column, at ColumnOrder 74.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 55, ColumnOrder = 74, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double ExternalCutTimePerPowerOn { get; set; }                                             //電源ON時間外部切削時間割合
        /// <summary>
        /// An integer with no Format, shown with default formatting. It is the only int plotted
        /// value after the comment counts.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 56, ColumnOrder = 75, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public int AlarmCount { get; set; }                                                               //アラーム件数
        /// <summary>
        /// A double shown with three decimals, so 0.5 displays as "0.500" rather than as a
        /// percentage.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 73, ColumnOrder = 76, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double AlarmFrequency { get; set; }                                                          //アラーム発生頻度
        /// <summary>
        /// Three-decimal value at ColumnOrder 77 with the full set of graph value flags.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 74, ColumnOrder = 77, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double WeldingAmount { get; set; }                                                           //溶接量
        /// <summary>
        /// Three-decimal value at ColumnOrder 78.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 75, ColumnOrder = 78, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double WeldingEfficiency { get; set; }                                                       //溶接時間効率
        /// <summary>
        /// A P3 fraction, unlike the three-decimal values beside it: 0.05 shows as "5.000 %".
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 76, ColumnOrder = 79, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double CycleTimeExcessRate { get; set; }                                                     //サイクルタイム超過率
        /// <summary>
        /// Three-decimal value at ColumnOrder 80.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 77, ColumnOrder = 80, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double AverageStopInterval { get; set; }                                                     //平均停止間隔
        /// <summary>
        /// A P3 fraction at ColumnOrder 81.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 78, ColumnOrder = 81, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double ArcTimeRate { get; set; }                                                             //突合せ長さ率
        /// <summary>
        /// Three-decimal value at ColumnOrder 82.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 79, ColumnOrder = 82, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double ProductionEfficiency { get; set; }                                                    //生産性

        /// <summary>
        /// The four AirCut properties share ColumnOrder 83. F1 to F3 take Resources 100 to 102 and
        /// F4 takes Resource 80. The P3 format means the stored values display as percentages.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 100, ColumnOrder = 83, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double AirCutF1Rate { get; set; }                                    // Air切削F1回数
        /// <summary>
        /// P3 value sharing ColumnOrder 83, Resource 101.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 101, ColumnOrder = 83, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double AirCutF2Rate { get; set; }                                    // Air切削F2回数
        /// <summary>
        /// P3 value sharing ColumnOrder 83, Resource 102.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 102, ColumnOrder = 83, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double AirCutF3Rate { get; set; }                                    // Air切削F3回数
        /// <summary>
        /// P3 value sharing ColumnOrder 83, with Resource 80 rather than 103.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 80, ColumnOrder = 83, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double AirCutF4Rate { get; set; }                                    // Air切削F4回数

        /// <summary>
        /// The four Search bins share ColumnOrder 84 with Resources 103 to 106 and display as P3
        /// percentages.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 103, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double Search0To20Rate { get; set; }                                 // 探り動作0~20回数
        /// <summary>
        /// P3 value sharing ColumnOrder 84, Resource 104.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 104, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double Search20To40Rate { get; set; }                                // 探り動作20~40回数
        /// <summary>
        /// P3 value sharing ColumnOrder 84, Resource 105.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 105, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double Search40To60Rate { get; set; }                                // 探り動作40~60回数
        /// <summary>
        /// P3 value sharing ColumnOrder 84, Resource 106.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 106, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "P3")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double Search60Rate { get; set; }                                    // 探り動作60~回数

        // Sprint#97
        [GridDisplay(IsDetail = false, Resource = 107, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double SetCurrent200UnderTime { get; set; }                          // 設定電流値200A以下
        /// <summary>
        /// The nine SetCurrent properties also use ColumnOrder 84, with Resources 107 to 115, but
        /// format with three decimals rather than P3.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 108, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double SetCurrent200To250Time { get; set; }                          // 設定電流値200A超250A以下
        /// <summary>
        /// Three-decimal value at ColumnOrder 84, Resource 109.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 109, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double SetCurrent250To300Time { get; set; }                          // 設定電流値250A超300A以下
        /// <summary>
        /// Three-decimal value at ColumnOrder 84, Resource 110.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 110, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double SetCurrent300To350Time { get; set; }                          // 設定電流値300A超350A以下
        /// <summary>
        /// Three-decimal value at ColumnOrder 84, Resource 111.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 111, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double SetCurrent350To400Time { get; set; }                          // 設定電流値350A超400A以下
        /// <summary>
        /// Three-decimal value at ColumnOrder 84, Resource 112.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 112, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double SetCurrent400To450Time { get; set; }                          // 設定電流値400A超450A以下
        /// <summary>
        /// Three-decimal value at ColumnOrder 84, Resource 113.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 113, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double SetCurrent450To500Time { get; set; }                          // 設定電流値450A超500A以下
        /// <summary>
        /// Three-decimal value at ColumnOrder 84, Resource 114.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 114, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double SetCurrent500To550Time { get; set; }                          // 設定電流値500A超550A以下
        /// <summary>
        /// Last SetCurrent bin, at Resource 115.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 115, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double SetCurrent550OverTime { get; set; }                           // 設定電流値550A以上

        /// <summary>
        /// The Potential columns are detail columns at ColumnOrder 85 with no GraphDisplay, so they
        /// show in the grid with three decimals but have no graph role.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 116, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double PotentialAirCut { get; set; }                                 // ポテンシャル値当たり配管有り+対象機種 
        /// <summary>
        /// Detail three-decimal value, Resource 117.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 117, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double PotentialSearch40 { get; set; }                               // 一定化寄与度
        /// <summary>
        /// Detail three-decimal value, Resource 118.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 118, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double PotentialSearch60 { get; set; }                               // 一定化寄与度
        /// <summary>
        /// Detail three-decimal value, Resource 119.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 119, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double PotentialPositionerParallel { get; set; }                     // 位置決め並行効率低下度
        /// <summary>
        /// Detail three-decimal value, with Resource 133 rather than continuing the 116–119 run.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 133, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double PotentialWelding { get; set; }                                // 溶接効率低下度
        /// <summary>
        /// Detail three-decimal value, with Resource 83.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 83, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double ImpPotential { get; set; }                                    // 高ポテンシャル指標
        /// <summary>
        /// Read-only text built on each read. If StandardCCCreateDate is at or before
        /// GalleVio.PipeApp.DbDefaultDateTimeOffset, the result is an empty string; otherwise it is
        /// ToYYMMDD_HHMMSS(false) applied to the date. DateTimeOffset comparison uses the absolute
        /// instant, so two values with different offsets but the same moment count as equal and
        /// give "". The column is displayed but not sortable; the underlying date at Resource 85 is
        /// the hidden, sortable one.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 86, ColumnOrder = 85, IsDisplay = true, IsSortEnable = false)]
        public string StandardCCCreateDateStr =>
            this.StandardCCCreateDate <= GalleVio.PipeApp.DbDefaultDateTimeOffset ?
            "" :
            this.StandardCCCreateDate.ToYYMMDD_HHMMSS(false);          // 標準化サイクルタイム作成日：yyyy/MM/dd HH:mm:ss形式で表示


        /// <summary>
        /// Read-only and recomputed on every read from TotalEnergy.Sum; there is no setter. Reading
        /// it throws NullReferenceException if TotalEnergy has been assigned null, since nothing
        /// here checks for it. The initializer on TotalEnergy prevents this on a new instance.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 120, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double TotalSumEnergy => this.TotalEnergy.Sum;                                             // TotalEnergy.Sum = totalEnergy
        /// <summary>
        /// Settable on its own; nothing in this class links it to TotalEnergy or Energies. Its name
        /// matches the NetWorkSupport flag, which this class always reports as true.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 121, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double TotalNetWorkEnergy { get; set; }                                                    // 総消費電力量 稼動用
        /// <summary>
        /// Independent settable energy value whose name matches StagnationInWorkSupport.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 122, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double TotalStagnationInWorkEnergy { get; set; }                                           // 総消費電力量 滞留用
        /// <summary>
        /// Independent settable energy value whose name matches StagnationSupport.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 123, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double TotalStagnationEnergy { get; set; }                                                 // 総消費電力量 停滞用

        /// <summary>
        /// These worker-time doubles are detail columns flagged IsLineX and IsCircleGroup, which
        /// are grouping roles. Most other time doubles in the class instead carry the point, line Y
        /// and pie-aggregate value flags.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 124, ColumnOrder = 86, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public double PauseWorkerOperationLoss { get; set; }                        // 一時停止作業者作業損失時間
        /// <summary>
        /// Detail three-decimal value at ColumnOrder 87, with grouping flags.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 125, ColumnOrder = 87, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public double PauseWorkerWorkingTime { get; set; }                          // 一時停止作業者作業時間
        /// <summary>
        /// Detail three-decimal value at ColumnOrder 88, with grouping flags.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 126, ColumnOrder = 88, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public double StopWorkerOperationLoss { get; set; }                         // 停止作業者作業損失時間
        /// <summary>
        /// Detail three-decimal value at ColumnOrder 89, with grouping flags.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 127, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public double StopWorkerWorkingTime { get; set; }                           // 停止作業者作業時間
        /// <summary>
        /// Detail three-decimal value at ColumnOrder 90, with grouping flags.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 128, ColumnOrder = 90, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public double WorkerWorkTime { get; set; }                                  // 作業者作業時間


        //Sprint#92 ポテンシャル値
        [GridDisplay(IsDetail = true, Resource = 84, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true)]
        public string StandardCCCreator { get; set; } = "";    // 標準化サイクルタイム作成者：MACHIC！のユーザー名

        /// <summary>
        /// Hidden but sortable. Its initializer sets a fixed UTC start date so the value is never
        /// DateTimeOffset's default. Display goes through StandardCCCreateDateStr, which blanks
        /// dates at or before PipeApp.DbDefaultDateTimeOffset.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 85, ColumnOrder = 85, IsDisplay = false, IsSortEnable = true)]
        public DateTimeOffset StandardCCCreateDate { get; set; } = new DateTimeOffset(2000, 1, 1, 0, 0, 0, TimeSpan.Zero);  // 標準化サイクルタイム作成日

        //Sprint87 電力量データ追加
        [GridDisplay(IsDetail = true, IsDisplay = false, IsSortEnable = false)]
        public string WattMeterNames { get; set; } = "";                // 攪拌用電力計名

        /// <summary>
        /// Starts as a fresh ElectricEnergyCh so TotalSumEnergy can read Sum on a new row. It is a
        /// hidden, unsortable detail with no Resource or ColumnOrder set.
        /// </summary>
        [GridDisplay(IsDetail = true, IsDisplay = false, IsSortEnable = false)]
        public ElectricEnergyCh TotalEnergy { get; set; } = new ElectricEnergyCh();     // 総消費電力量（攪拌）
        /// <summary>
        /// Starts as an empty FixedList made by AsFixed over an empty List, so it is never null
        /// unless assigned so. Changing its contents here means assigning a whole new list through
        /// the setter.
        /// </summary>
        [GridDisplay(IsDetail = true, IsDisplay = false, IsSortEnable = false)]
        public FixedList<ElectricEnergyCh> Energies { get; set; } = new List<ElectricEnergyCh>().AsFixed();    // 消費電量

        /// <summary>
        /// With the custom format "0.000; ;0.000;", positive values use three decimals, negative
        /// values use a single space, and zero uses the third section. So -1 shows as " ", 0 as
        /// "0.000" and 2.5 as "2.500". It has no GraphDisplay flags.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 134, ColumnOrder = 92, IsDisplay = true, IsSortEnable = true, Format = "0.000; ;0.000;")]
        public double ChatterVibrationPotential { get; set; } = -1;     // ビビリポテンシャル：-1は空白を意味する。計算できない値。計算対象外。

        /// <summary>
        /// "0.00000" keeps five decimals, so 0.1234567 shows as "0.12346". The four Pm1 averages
        /// share ColumnOrder 91, with Resources 129 to 132.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 129, ColumnOrder = 91, IsDisplay = true, IsSortEnable = true, Format = "0.00000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double Pm1Avg { get; set; }                              // ポテンシャル値（Pm1）
        /// <summary>
        /// Five-decimal value at ColumnOrder 91, Resource 130.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 130, ColumnOrder = 91, IsDisplay = true, IsSortEnable = true, Format = "0.00000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double NetWorkPm1Avg { get; set; }                       // 攪拌用ポテンシャル値（Pm1）
        /// <summary>
        /// Five-decimal value at ColumnOrder 91, Resource 131.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 131, ColumnOrder = 91, IsDisplay = true, IsSortEnable = true, Format = "0.00000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double StagnationInWorkPm1Avg { get; set; }              // 攪拌滞留ポテンシャル値（Pm1）
        /// <summary>
        /// Five-decimal value at ColumnOrder 91, Resource 132.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 132, ColumnOrder = 91, IsDisplay = true, IsSortEnable = true, Format = "0.00000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
        public double StagnationPm1Avg { get; set; }                    // 滞留ポテンシャル値（Pm1）

        /// <summary>
        /// Uses the same -1 default and blank-for-negative format as ChatterVibrationPotential, but
        /// as a detail column. The format has no P, so a stored 0.95 shows as "0.950".
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 135, ColumnOrder = 93, IsDisplay = true, IsSortEnable = true, Format = "0.000; ;0.000;")]
        public double DataGetSuccessPercent { get; set; } = -1;      // データ取得成功割合：-1は空白を意味する。計算できない値。計算対象外。

        /// <summary>
        /// An explicit interface implementation, reachable only through an IWattMeterColumns
        /// reference. It returns true for every row, whatever the energy values hold.
        /// </summary>
        bool IWattMeterColumns.NetWorkSupport => true;
        /// <summary>
        /// Explicit IWattMeterColumns member that always returns true, whatever
        /// TotalStagnationInWorkEnergy holds.
        /// </summary>
        bool IWattMeterColumns.StagnationInWorkSupport => true;
        /// <summary>
        /// Explicit IWattMeterColumns member that always returns true, whatever
        /// TotalStagnationEnergy holds.
        /// </summary>
        bool IWattMeterColumns.StagnationSupport => true;

        /// <summary>
        /// Returns null for any graphItemInfo, including null, without reading it or touching the
        /// row's properties.
        /// </summary>
        public override object BeforeGetGraphValue(
            GraphItemInfo graphItemInfo)
        {
            return null;
        }
    }
}
