// Stand-in for the server's side of a transfer robot's logger (071's LinkageSeq): the robot's schedule, kept per robot
// in transfer_robot_schedules.tsv (the schedules' config string, line breaks as \n), and the alarms the robot's logger
// reports, kept in transfer_robot_alarms.tsv (the robot's last report replaces the one before).
using System;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;
using GalleVio.TransferRobots;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetTransferRobotScheduleInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetTransferRobotScheduleInfosResponse")]
        TransferRobotScheduleInfos GetTransferRobotScheduleInfos(string loginKey, GetTransferRobotScheduleInfosArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetTransferRobotAlarmInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/SetTransferRobotAlarmInfoResponse")]
        void SetTransferRobotAlarmInfo(string loginKey, SetTransferRobotAlarmInfoArgs args);
    }

    public partial class MainService
    {
        const string TransferSchedulesFile = "transfer_robot_schedules.tsv", TransferAlarmsFile = "transfer_robot_alarms.tsv";

        /// <summary>The robot's schedule (TransferRobotId, schedules' config string); an empty one when it has none</summary>
        public TransferRobotScheduleInfos GetTransferRobotScheduleInfos(string loginKey, GetTransferRobotScheduleInfosArgs args)
        {
            Get(loginKey);
            var infos = new TransferRobotScheduleInfos();
            lock (TransferSchedulesFile)
            {
                var row = ReadTsv(TransferSchedulesFile).FirstOrDefault(x => x[0] == args.TransferRobotId);
                if (row != null) infos.FromConfigString(row[1]);
            }
            return infos;
        }

        /// <summary>TransferRobotId, time, the robot's alarms (JP, EN, '|' between), the arm's, the current machine's power off</summary>
        public void SetTransferRobotAlarmInfo(string loginKey, SetTransferRobotAlarmInfoArgs args)
        {
            Get(loginKey);
            string Join(System.Collections.Generic.List<string> list) => string.Join("|", list ?? new System.Collections.Generic.List<string>());
            lock (TransferAlarmsFile)
                WriteTsv(TransferAlarmsFile, ReadTsv(TransferAlarmsFile).Where(x => x[0] != args.TransferRobotId).Concat(new[] { new[]
                {
                    args.TransferRobotId, DateTime.Now.ToString("s"), Join(args.TransferAlarmInfoListJp), Join(args.TransferAlarmInfoListEn),
                    Join(args.RobotArmAlarmInfoListJp), Join(args.RobotArmAlarmInfoListEn), args.CurrentMcPowerOff.ToString(),
                } }));
        }
    }
}
