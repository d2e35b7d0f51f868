using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    /// <summary>
    /// None is 0, the value for an unset connection.
    /// </summary>
    public enum ServerConnectionType
    {
        [KeyValue("Name", 1)]
        None = 0,

        [KeyValue("Name", 2)]
        CellularData = 1,

        [KeyValue("Name", 3)]
        Wifi = 2,

        [KeyValue("Name", 4)]
        Ethernet = 3,

        // The names the performance check (part 062) gives them
        [KeyValue("Name", 2)]
        Cellular = CellularData,
        [KeyValue("Name", 3)]
        WiFi = Wifi,
        [KeyValue("Name", 4)]
        Internet = Ethernet,
    }

    /// <summary>Names of the connection types from the "ServerConnectionType" resource section</summary>
    public static class ServerConnectionTypeMixIn
    {
        public static string Name(this ServerConnectionType type) { return Info[type].GetName(); }
        private static EnumInfo<ServerConnectionType> Info { get; } = new EnumInfo<ServerConnectionType>(PipeApp.ResStr, "ServerConnectionType");
    }
}
