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

    /// <summary>A PLC address read and written as bit devices (the bit blocks' member type).</summary>
    public interface IBitDevicePlcAdr : IPlcAdr<PlcBitAdr, bool>
    {
    }

    /// <summary>A PLC address read and written as word devices (the word blocks' member type).</summary>
    public interface IWordDevicePlcAdr : IPlcAdr<PlcWordAdr, short>
    {
    }
}
