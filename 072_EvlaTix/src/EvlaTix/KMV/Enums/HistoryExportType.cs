namespace EvlaTix.KMV.Enums
{
    public enum HistoryExportType
    {
        /// <summary>
        /// Only Alarm is pinned to 0. Each later member is the previous value plus one, so
        /// inserting a member shifts every value after it.
        /// </summary>
        Alarm = 0,              //アラーム
        ProcessEnd,             //プログラム停止
        ProcessPause,           //一時停止
        DayAggregate,           //日報
        WeekAggregate,          //週報
        MonthAggregate,         //月報
        LoggerOnOff,            //ON/OFF時刻
        Min15Aggregate,         //15分
        MachineInfos,           //機械稼働状態
        EdgeDeviceInfos,        //エッジデバイス温度情報
        UnusualPcOff,           //異常切情報
        SensorInfos,            //有線・無線温度情報
        ProcessStop,            //プログラム停止情報
        ProcessRecord,          //プログラム工程情報
    }
}
