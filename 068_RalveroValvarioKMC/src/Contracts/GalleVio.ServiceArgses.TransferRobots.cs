using System.Collections.Generic;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;

namespace GalleVio.ServiceArgses
{
    // The transfer robot link's arguments: the members the viewer's link plug-in (019) and the logger's link (071) send
    public partial class UpdateTransferLinkInfoArgs
    {
        public TransferLinkInfo Data { get; set; }
    }
    public partial class DeleteTransferLinkInfoArgs
    {
        public List<string> Ids { get; set; }
    }
    public partial class UpdateTransferStateArgs
    {
        public TransferRobotArmStateInfo State { get; set; }
    }
    public partial class SendTransferRobotActionArgs
    {
        public string TransferRobotId { get; set; }
        public TransferRobotControlType ActionType { get; set; }
    }
    public partial class RunTransferRobotMcIoTestArgs
    {
        public string ReqId { get; set; }
        public string McId { get; set; }
        public string SigId { get; set; }
        public InterMcLinkConfig Config { get; set; }
        public TransferRobotMcIoType McIoType { get; set; }
    }
    public partial class GetTransferRobotMcIoTestResultArgs
    {
        public string ReqId { get; set; }
    }
    public partial class SetTransferRobotAlarmInfoArgs
    {
        public string TransferRobotId { get; set; }
        public List<string> TransferAlarmInfoListJp { get; set; }
        public List<string> TransferAlarmInfoListEn { get; set; }
        public List<string> RobotArmAlarmInfoListJp { get; set; }
        public List<string> RobotArmAlarmInfoListEn { get; set; }
        public bool CurrentMcPowerOff { get; set; }
    }
}

namespace GalleVio.Callbacks
{
    // What the server pushes to a robot's logger: its schedule with the link, and a robot control from the viewer
    public partial class TransferRobotUpdateInfo
    {
        public TransferRobotScheduleInfos ScheduleInfos { get; set; }
        public TransferLinkInfo LinkInfo { get; set; }
    }
    public partial class TransferRobotControlNotifyInfo
    {
        public TransferRobotControlType ActionType { get; set; }
    }
}
