/*
 * Describes a measurement start/end record: its message type, a StartDate, and a nullable EndDate,
 * so a record can carry no end. It also holds the machine identity and location, logger and PC
 * details, and the tool and torque flags.
 */
using EvlaTix.KMLib;
using System;
using GalleVio.AzureDb;

namespace GalleVio.AzureDb.Plugin {
    public interface IMeasStartEnd {
        //分類情報
        MessageType MessageType { get; }
        //日付情報
        DateTime StartDate { get; }
        DateTime? EndDate { get; }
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
        string IpAddress { get; }
        string WirelessIpAddress { get; }
        string LoggerVersion { get; }
        string PcName { get; }
        bool TorquePresence { get; }
        //進行状態
        int ProcessEndType { get; }
        //工具マネジメント
        bool ToolPresence { get; }
    }
}
