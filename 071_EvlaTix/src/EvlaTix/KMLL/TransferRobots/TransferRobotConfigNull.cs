/*
 * Implements ITransferRobotConfig with fixed values: debug off, empty IP, port 0, charge station
 * -1, CanOperationChargePercent 0.
 */
namespace EvlaTix.KMLL.TransferRobots
{
    public class TransferRobotConfigNull : ITransferRobotConfig
    {
        public bool IsDebug => false;
        public string ConnectIp => "";
        public int ConnectPort => 0;
        public int ChargeStationNo => -1;
        public double CanOperationChargePercent => 0;
    }
}
