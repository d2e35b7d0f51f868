// Stand-in for the server's operations the viewer's position editors (072) call: a machine's pin set and deleted
// (UpdatePinLocation, DeleteMcPosition on mc_pins.csv, which GetPinLocationByMcId reads), an edge device's position
// (SetEdgeDeviceLocation on edge_device_locations.csv, which GetEdgeDeviceLocations reads) and a sensor's
// (GetEnOceanSensorLocations, SetSensorLocation on enocean_sensor_locations.csv). An empty position removes the row.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;
using LatLng = Ralvero.Common.UI.LatLng;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdatePinLocation", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdatePinLocationResponse")]
        bool UpdatePinLocation(string loginKey, string mcId, double longitude, double latitude);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteMcPosition", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteMcPositionResponse")]
        void DeleteMcPosition(string loginKey, string mcId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetEdgeDeviceLocation", ReplyAction = MainServiceNs.Ns + "/IMainService/SetEdgeDeviceLocationResponse")]
        void SetEdgeDeviceLocation(string loginKey, SetEdgeDeviceLocationArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetEnOceanSensorLocations", ReplyAction = MainServiceNs.Ns + "/IMainService/GetEnOceanSensorLocationsResponse")]
        Dictionary<string, LatLng> GetEnOceanSensorLocations(string loginKey, List<string> ids);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetSensorLocation", ReplyAction = MainServiceNs.Ns + "/IMainService/SetSensorLocationResponse")]
        void SetSensorLocation(string loginKey, SetSensorLocationArgs args);
    }

    public partial class MainService
    {
        static readonly object LocationsLock = new object();

        /// <summary>Sets the machine's pin, keeping its name where it had one</summary>
        public bool UpdatePinLocation(string loginKey, string mcId, double longitude, double latitude)
        {
            Get(loginKey);
            lock (LocationsLock)
            {
                var rows = LocationRows("mc_pins.csv");
                var name = rows.FirstOrDefault(r => r[0] == mcId)?[1] ?? "";
                WriteLocationRows("mc_pins.csv", rows.Where(r => r[0] != mcId).Append(new[] { mcId, name, Str(latitude), Str(longitude) }));
            }
            return true;
        }

        public void DeleteMcPosition(string loginKey, string mcId)
        {
            Get(loginKey);
            lock (LocationsLock) WriteLocationRows("mc_pins.csv", LocationRows("mc_pins.csv").Where(r => r[0] != mcId));
        }

        public void SetEdgeDeviceLocation(string loginKey, SetEdgeDeviceLocationArgs args)
        {
            Get(loginKey);
            SetLocation("edge_device_locations.csv", args.EdgeDeviceId, args.Location);
        }

        public Dictionary<string, LatLng> GetEnOceanSensorLocations(string loginKey, List<string> ids)
        {
            Get(loginKey);
            return LocationRows("enocean_sensor_locations.csv").Where(r => ids?.Contains(r[0]) ?? false)
                .ToDictionary(r => r[0], r => new LatLng(Num(r[1]), Num(r[2])));
        }

        public void SetSensorLocation(string loginKey, SetSensorLocationArgs args)
        {
            Get(loginKey);
            SetLocation("enocean_sensor_locations.csv", args.SensorId, args.Location);
        }

        /// <summary>Replaces the id's row (id, lat, lng) of the file; an empty position only removes it</summary>
        void SetLocation(string file, string id, LatLng location)
        {
            lock (LocationsLock)
            {
                var rows = LocationRows(file).Where(r => r[0] != id);
                if (location?.IsValid ?? false) rows = rows.Append(new[] { id, Str(location.Lat), Str(location.Lng) });
                WriteLocationRows(file, rows);
            }
        }

        List<string[]> LocationRows(string file) => CsvRows(Path.Combine(Store.Dir, file)).ToList();

        void WriteLocationRows(string file, IEnumerable<string[]> rows)
        {
            var path = Path.Combine(Store.Dir, file);
            var header = File.Exists(path) ? File.ReadAllLines(path).Where(x => x.TrimStart().StartsWith("#")).ToList() : new List<string>();
            File.WriteAllLines(path, header.Concat(rows.Select(r => string.Join(",", r))).ToList());
        }
    }
}
