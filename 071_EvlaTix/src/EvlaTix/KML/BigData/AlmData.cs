/*
 * AlmData holds one alarm occurrence: its message, number, start and end times, and a snapshot of
 * machine state at that moment (programs, tool, overrides, axis and robot positions, welder data).
 * McErrorMixin turns one Mc.McAlarm into a list of AlmData, one record per alarm message. Every
 * record from one alarm gets the same BeginDate as its start time. Each record's EndDt is left at
 * default(DateTime), so AlmIsEnd reports it as still open until an end time is assigned. AlmEquals
 * matches records by message and number only, so the same alarm at different times counts as
 * equal.
 */
using System;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.AzureDb;
using Mc = EvlaTix.KMLib.Mc;

namespace EvlaTix.KML.BigData
{
    public class AlmData : IAlmCommonData
    {
        /// <summary>
        /// Chains to the main constructor with an empty message, default start time and alarm
        /// number 0, so a blank record also starts as not ended.
        /// </summary>
        public AlmData() : this("", default(DateTime), 0)
        {
        }

        /// <summary>
        /// Comma-separated attribute values behind DataAttributes. The default "-1" splits to a
        /// single element.
        /// </summary>
        public string DataAttributeStr { get; set; } = "-1";

        public AlmData(string almMsg, DateTime start, int almNo)
        {
            AlmMsg = almMsg;
            StartDt = start;
            // default(DateTime) is the "still open" marker that AlmIsEnd tests against.
            EndDt = default(DateTime);
            AlmNo = almNo;
        }

        public System.Collections.Generic.List<int> DataAttributes
        {
            // A new list is parsed from the string on every get. Changing the returned list does
            // not change the record; assign the whole list through the setter instead.
            get { return DataAttributeStr.Split(',').Select(x => x.ToInt()).ToList(); }
            set { DataAttributeStr = value.JoinStr(","); }
        }

        /// <summary>
        /// Timestamps and all snapshot fields are ignored. data must not be null, because its
        /// members are read directly.
        /// </summary>
        public bool AlmEquals(AlmData data)
        {
            if (AlmMsg != data.AlmMsg)
            {
                return false;
            }
            if (AlmNo != data.AlmNo)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// An EndDt explicitly set to DateTime.MinValue still reads as not ended, since that equals
        /// default(DateTime).
        /// </summary>
        public bool AlmIsEnd => EndDt != default(DateTime);
        public string AlmMsg { get; set; }
        public int AlmNo { get; set; }
        public double? CurrentFeedOverrideRate { get; set; }
        public double? CurrentMainAxisOverride { get; set; }
        public string CurrentModelNo1 { get; set; }
        public string CurrentModelNo2 { get; set; }
        public string CurrentModelNo3 { get; set; }
        public string CurrentSeqNo { get; set; }
        public double? CurrentToolDiameter { get; set; }
        public double? CurrentToolLength { get; set; }
        public string CurrentToolName { get; set; }
        public string CurrentToolNameDetails { get; set; }
        public int? CurrentToolNo { get; set; }
        public DateTime EndDt { get; set; }
        public string MainPrgNo { get; set; }
        public string Material { get; set; }
        public string NowPrgNo { get; set; }
        public DateTime? NowPrgUpdateDate { get; set; }
        public string PartsName { get; set; }
        public string PartsNum { get; set; }
        public int? PrgRow { get; set; }
        public string ProcessName { get; set; }
        public int? RunState { get; set; }
        public DateTime StartDt { get; set; }
        public string WorkerName { get; set; }
        public string WorkId { get; set; }
        public WelderOperatingMode? WelderOperatingMode { get; set; }
        public double ArcTime { get; set; }
        public int CallerJobNo { get; set; }
        public int CallerStepNo { get; set; }
        public bool IsAbnormality { get; set; }
        public double AbsoluteX { get; set; }
        public double AbsoluteY { get; set; }
        public double AbsoluteZ { get; set; }
        public double MachineX { get; set; }
        public double MachineY { get; set; }
        public double MachineZ { get; set; }
        public double TOffsetMachineX { get; set; }
        public double TOffsetMachineY { get; set; }
        public double TOffsetMachineZ { get; set; }
        public double AbsoluteW { get; set; }
        public double AbsoluteU { get; set; }
        public double AbsoluteV { get; set; }
        public double AbsoluteA { get; set; }
        public double AbsoluteB { get; set; }
        public double AbsoluteC { get; set; }
        public double MachineA { get; set; }
        public double MachineB { get; set; }
        public double MachineC { get; set; }
        public double TOffsetMachineA { get; set; }
        public double TOffsetMachineB { get; set; }
        public double TOffsetMachineC { get; set; }
        public int? LogNo { get; set; }
        public int? RobotSp { get; set; }
        public double? RobotX { get; set; }
        public double? RobotY { get; set; }
        public double? RobotZ { get; set; }
        public double? EulerA { get; set; }
        public double? EulerB { get; set; }
        public double? EulerC { get; set; }
        public double? SlideR { get; set; }
        public double? SlideS { get; set; }
        public double? SlideT { get; set; }
        public double? PosU { get; set; }
        public double? PosV { get; set; }
        public double? PosW { get; set; }
        public double? PosJ { get; set; }
        public double? PosK { get; set; }
        public double? PosL { get; set; }
    }

    public static class McErrorMixin
    {
        /// <summary>
        /// An alarm with no messages gives an empty list. Index i pairs each message with the
        /// abnormality flag at the same position.
        /// </summary>
        public static System.Collections.Generic.List<AlmData> ToAzureData(this Mc.McAlarm alm)
        {
            var ret = new System.Collections.Generic.List<AlmData>();
            for (int i = 0; i < alm.AlmMsgs.Count; i++)
            {
                var isAbnormal = alm.AlmIsAbnormality.ValueOrDefault(i);
                // Item1 of the split result is used as the alarm number and Item2 as the message
                // text.
                var msg = Mc.McAlarm.GetNoAndMsg(alm.AlmMsgs[i]);
                var no = msg.Item1;
                var x = new AlmData(msg.Item2, alm.BeginDate, no)
                {
                    IsAbnormality = isAbnormal
                };
                ret.Add(x);
            }
            return ret;
        }
    }
}
