/*
 * Mutable property set for one transfer robot's state: link flag, operation type, charging flag,
 * target station and action, arm program state, mission state and names.
 */
using EvlaTix.KMLL.FanucRobot;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLL.TransferRobots
{
    public class TransferRobotStatus
    {
        public bool LinkEnabled { get; set; }
        public TransferRobotDetOperationType TransferRobotOperationType { get; set; }
        public bool IsCharging { get; set; }
        /// <summary>
        /// Stays -1 until it is set, the same value TransferRobotConfigNull gives for its charge
        /// station.
        /// </summary>
        public int TargetStationNo { get; set; } = -1;
        public StationActionType TargetActionType { get; set; }
        public ProgramExecType ArmExecType { get; set; }
        public RobotMissionExecStatus MissionRunningStateType { get; set; }
        public string ExecPrgName { get; set; } = "";

        public string TransferTaskName { get; set; } = "";
    }
}
