namespace GalleVio.Enums
{
    /// <summary>
    /// None is 0, the value for an unset connection.
    /// </summary>
    public enum ServerConnectionType
    {
        None = 0,

        CellularData = 1,

        Wifi = 2,

        Ethernet = 3,
    }
}
