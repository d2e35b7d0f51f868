// The transfer robot link's types that its files name and no file holds: the robot's config as the link reads
// it, the kinds of its data, its mission's state and a station's action.
namespace EvlaTix.KMLL.TransferRobots
{
    /// <summary>The transfer robot's settings that the link reads (TransferRobotConfigNull: none)</summary>
    public interface ITransferRobotConfig
    {
        /// <summary>Runs without the robot, on values of its own</summary>
        bool IsDebug { get; }
        /// <summary>The robot controller's address and port</summary>
        string ConnectIp { get; }
        int ConnectPort { get; }
        /// <summary>The station where the robot charges</summary>
        int ChargeStationNo { get; }
        /// <summary>The battery ratio above which the robot may work</summary>
        double CanOperationChargePercent { get; }
    }

    /// <summary>The machine the link drives (the transfer robot, its arm): what LinkageSeq and ScheduleStatus call</summary>
    public interface ITransferRobotNc
    {
        bool EnableTransferRobot { get; }
        bool EnableRobotArm { get; }
        /// <summary>The station the robot stands at, and the one it was last sent to</summary>
        int CurrentStationNo { get; }
        int MoveStationNo { get; }
        void MoveToStation(int stationNo);
        void StopRobot();
        /// <summary>Sets the arm's style (program) or the robot's task and starts it; false when it could not</summary>
        bool SetStyleNoAndStart(int styleNo);
        bool SetTaskAndStart(int taskNo);
        /// <summary>The robot's and the arm's alarms</summary>
        (LinkageAlarmInfo transferAlm, LinkageAlarmInfo armAlm) GetAlarmList();
        /// <summary>Where the link stood when the logger last ran</summary>
        LastLinkageInfo GetLastLinkageInfo();
    }

    /// <summary>The types of the robot's data items (ProcessDataList's second column)</summary>
    public enum TransferDataType { Unknown, Byte, Int16, Int32, UInt16, UInt32, Signed }

    /// <summary>The state of the robot's mission (the controller's values 0…6)</summary>
    public enum RobotMissionExecStatus { Invalid, Accepting, MissionQueAndNotStart, Executing, PauseExec, EndExec, Canceling }

    /// <summary>What the robot does at a station</summary>
    public enum StationActionType { None, Wait, ExecPrg, Charge }
}

namespace EvlaTix.KMLL.FanucRobot
{
    /// <summary>The state of the robot arm's program</summary>
    public enum ProgramExecType { None, Executing }
}
