// Stand-in for the server's device locations (GetEdgeDeviceLocations, from edge_device_locations.csv: the asked ids
// that have one) and floor plans (GetFloorPlanInfos, from floor_plans.csv: those whose area holds one of the given
// points, all when none is given; the image is the named file of the data folder; then the name and the user).
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetEdgeDeviceLocations", ReplyAction = MainServiceNs.Ns + "/IMainService/GetEdgeDeviceLocationsResponse")]
        Dictionary<string, Ralvero.Common.UI.LatLng> GetEdgeDeviceLocations(string loginKey, List<string> ids);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetFloorPlanInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetFloorPlanInfosResponse")]
        List<FloorPlanInfo> GetFloorPlanInfos(string loginKey, bool withAccessableUser, List<Ralvero.Common.UI.LatLng> latlngs);
    }

    public partial class MainService
    {

        public Dictionary<string, Ralvero.Common.UI.LatLng> GetEdgeDeviceLocations(string loginKey, List<string> ids)
        {
            Get(loginKey);
            return CsvRows(Path.Combine(Store.Dir, "edge_device_locations.csv"))
                .Where(r => ids?.Contains(r[0]) ?? false)
                .ToDictionary(r => r[0], r => new Ralvero.Common.UI.LatLng(Num(r[1]), Num(r[2])));
        }

        public List<FloorPlanInfo> GetFloorPlanInfos(string loginKey, bool withAccessableUser, List<Ralvero.Common.UI.LatLng> latlngs)
        {
            Get(loginKey);
            return CsvRows(Path.Combine(Store.Dir, "floor_plans.csv"))
                .Select(r => new FloorPlanInfo
                {
                    Id = r[0],
                    Center = new Ralvero.Common.UI.LatLng(Num(r[1]), Num(r[2])),
                    Width = Num(r[3]),
                    Height = Num(r[4]),
                    Angle = Num(r[5]),
                    ImageData = r.Length > 6 && File.Exists(Path.Combine(Store.Dir, r[6])) ? File.ReadAllBytes(Path.Combine(Store.Dir, r[6])) : new byte[0],
                    Name = r.Length > 7 ? r[7] : "",
                    UserId = r.Length > 8 ? r[8] : "",
                })
                .Where(x => latlngs == null || latlngs.Count == 0 || latlngs.Any(p =>
                    System.Math.Abs(p.Lat - x.Center.Lat) <= x.Height / 2 && System.Math.Abs(p.Lng - x.Center.Lng) <= x.Width / 2))
                .ToList();
        }
    }
}
