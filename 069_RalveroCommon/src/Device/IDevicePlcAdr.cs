namespace Ralvero.Common.Device
{
    /// <summary>
    /// An address of one PLC device word or bit (PlcBitAdr, PlcWordAdr); the constraint that the
    /// generic PLC address interfaces put on their device address type.
    /// </summary>
    public interface IDevicePlcAdr<TDeviceAdr, TDeviceValue> : IPlcAdr
        where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue>
    {
    }
}
