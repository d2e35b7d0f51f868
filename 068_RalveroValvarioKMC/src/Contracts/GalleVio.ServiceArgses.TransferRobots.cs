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
}
