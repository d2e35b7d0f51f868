/*
 * Describes one alarm record as read-only properties: when it started and was cleared, its number
 * and text, and the machine and its location. It also carries the work, program and tool state at
 * the time, the worker, and the robot job and step that called it along with the program and block
 * where it occurred. Most NC values are nullable, so an implementation can leave any of them
 * absent.
 */
using EvlaTix.KMLib;
using System;
using GalleVio.AzureDb;

namespace GalleVio.AzureDb.Plugin {
    public interface IAlarm {
        //分類情報
        MessageType MessageType { get; }
        //日付情報
        DateTime AlarmStartDate { get; }    //発生日付
        DateTime AlarmEndDate { get; }  //解除日付
        //アラーム情報
        string AlarmContent { get; }    //アラームの内容
        string AlarmNo { get; }    //アラーム番号
        //機械情報
        string McId { get; }
        string Country { get; }
        string Company { get; }
        string Factory { get; }
        string Building { get; }
        string LineName { get; }
        string EquipmentName { get; }
        string EquipmentType { get; }
        string MachineType { get; }
        string NcModelNo1 { get; }
        string NcModelNo2 { get; }
        /// <summary>
        /// MachineIpAdress and MachinePort are separate from IpAddress and WirelessIpAddress, and
        /// the port is held as a string, not a number.
        /// </summary>
        string MachineIpAdress { get; }
        string MachinePort { get; }
        string IpAddress { get; }
        string WirelessIpAddress { get; }
        string LoggerVersion { get; }
        string PcName { get; }
        bool TorquePresence { get; }
        //進行状態情報
        int ProcessEndType { get; }
        //工作情報
        string WorkId { get; }
        string PartsName { get; }
        string PartsNum { get; }
        string ProcessName { get; }
        string Material { get; }
        //NC情報
        int? RunState { get; }
        string MainPrgNo { get; }
        string NowPrgNo { get; }
        DateTime? NowPrgUpdateDate { get; }
        double? CurrentMainAxisOverride { get; }
        double? CurrentFeedOverrideRate { get; }
        int? PrgRow { get; }
        string CurrentSeqNo { get; }
        int? CurrentToolNo { get; }
        string CurrentToolNameDetails { get; }
        string CurrentToolName { get; }
        double? CurrentToolLength { get; }
        double? CurrentToolDiameter { get; }
        string CurrentModelNo1 { get; }
        string CurrentModelNo2 { get; }
        string CurrentModelNo3 { get; }
        //作業者情報
        string WorkerName { get; }  //作業者名
        //工具情報
        bool ToolPresence { get; }//工具マネジメント使用有無
        //ロボット情報  発生ロボットの値をセット
        int CallerJobNo { get; }    //起動元JOB番号
        /// <summary>
        /// Unlike the nullable NC values, CallerJobNo and CallerStepNo are plain ints, so they can
        /// never be null.
        /// </summary>
        int CallerStepNo { get; }   //起動元ステップ番号
        //発生情報
        string OccurredPrgNo { get; }   //発生プログラム番号
        string OccurredRow { get; }    //発生ブロック番号
    }
}
