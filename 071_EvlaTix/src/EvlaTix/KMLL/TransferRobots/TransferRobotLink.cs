using System;
using System.Threading;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLL.TransferRobots
{
    /// <summary>
    /// A transfer robot without an arm as the link's machine: <see cref="TransferRobot"/>'s status and commands.
    /// The logger starts one per robot (its program is not in the tree).
    /// </summary>
    public class TransferRobotNc : ITransferRobotNc
    {
        public TransferRobot Robot { get; } = new TransferRobot();

        public bool EnableTransferRobot => true;
        public bool EnableRobotArm => false;
        public int CurrentStationNo => Robot.StatusInfo.CurrentStationNo;
        public int MoveStationNo => Robot.StatusInfo.MoveStationNo;
        public void MoveToStation(int stationNo) => Robot.MoveToStation(stationNo);
        public void StopRobot() => Robot.StopRequest();
        /// <summary>No arm: no style can start</summary>
        public bool SetStyleNoAndStart(int styleNo) => false;
        public bool SetTaskAndStart(int taskNo) => Robot.SetTaskAndStart(taskNo);

        /// <summary>The robot's alarms: its connection lost, its emergency stop, its hardware error (no arm)</summary>
        public (LinkageAlarmInfo transferAlm, LinkageAlarmInfo armAlm) GetAlarmList()
        {
            var alarm = new LinkageAlarmInfo();
            void Add(bool on, string jp, string en)
            {
                if (!on) return;
                alarm.AlarmListJp.Add(jp);
                alarm.AlarmListEn.Add(en);
            }
            var status = Robot.StatusInfo;
            Add(!Robot.IsConnected, "搬送ロボット未接続", "Transfer robot not connected");
            Add(Robot.IsConnected && status.IsEmergency, "非常停止", "Emergency stop");
            Add(Robot.IsConnected && status.HardwareErrCode != 0, $"ハードウェアエラー {status.HardwareErrCode}", $"Hardware error {status.HardwareErrCode}");
            return (alarm, new LinkageAlarmInfo());
        }

        public LastLinkageInfo GetLastLinkageInfo() => new LastLinkageInfo();
    }

    /// <summary>
    /// The link sequence of a transfer robot: each <see cref="LinkageSeq.ScheduleActionSpan"/> it reads the robot
    /// (opening it again when the connection is lost), checks its alarms, and while the link is on runs the server's
    /// schedule on it (move to the stopped machine's station, start its task, back to standby, to the charger), and
    /// takes the viewer's robot actions.
    /// </summary>
    public class TransferRobotLinkageSeq : LinkageSeq
    {
        TransferRobot Robot { get; }

        public TransferRobotLinkageSeq(TransferRobotNc nc) : base(nc)
        {
            Robot = nc.Robot;
            // The robot actions the viewer sends come to the robot's logger as its server callback's robot controls
            Program.Service.Callback.TransferRobotControl += (s, e) => RobotAction(e);
        }

        protected override void ScheduleAction()
        {
            // The robot's config as Init gave it (its charging station)
            ScheduleStatus.TransferRobotConfig = Robot.Config;
            // The work is read each turn: Init sets it once this thread has started
            while (!ScheduleActionWork.CancellationPending)
            {
                try
                {
                    if (!Robot.IsConnected) Robot.Open();
                    Robot.RefreshData();
                    CheckAlarm();
                    ReflectServerSchedule();
                    if (LinkEnabled && LinkConfigEnabled)
                    {
                        ScheduleStatus.StatusRefresh(LinkInfoConfig);
                        ScheduleStatus.CalcSchedule(LinkInfoConfig);
                        ScheduleStatus.ScheduleAction(LinkInfoConfig);
                    }
                    AddStatusLog();
                }
                catch (Exception ex)
                {
                    Program.SetErr(ex);
                }
                Thread.Sleep(ScheduleActionSpan);
            }
        }

        protected override void SetStateDetail(TransferRobotArmStateDetail det)
        {
            det.TransferRobotState.IsOnline = Robot.IsConnected;
            det.TransferRobotState.OperationType = Robot.StatusInfo.TransferRobotDetOperationType;
            det.TransferRobotState.CurrentStationNo = Robot.StatusInfo.CurrentStationNo;
        }
    }
}
