// Stand-in for the server's edge device list (GetEdgeDeviceMngInfoList): the devices of edge_devices.csv whose
// machine the session's user sees. A last-data time written "-N" is N minutes before the answer (a device that
// keeps reporting).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetEdgeDeviceMngInfoList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetEdgeDeviceMngInfoListResponse")]
        List<EdgeDeviceMngInfo> GetEdgeDeviceMngInfoList(string loginKey);
    }

    public partial class MainService
    {
        public List<EdgeDeviceMngInfo> GetEdgeDeviceMngInfoList(string loginKey)
        {
            var mcIds = new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId));
            var path = Path.Combine(Store.Dir, "edge_devices.csv");
            if (!File.Exists(path)) return new List<EdgeDeviceMngInfo>();
            var now = DateTime.UtcNow;
            return File.ReadAllLines(path)
                .Where(x => x.Trim().Length > 0 && !x.TrimStart().StartsWith("#"))
                .Select(x => x.Split(',').Select(c => c.Trim()).ToArray())
                .Where(r => mcIds.Contains(r[1]))
                .Select(r => new EdgeDeviceMngInfo
                {
                    Id = r[0],
                    McId = r[1],
                    RunningPcName = r[2],
                    DeviceDisused = bool.Parse(r[3]),
                    FirstAccessDate = DateTime.Parse(r[4], CultureInfo.InvariantCulture),
                    OperationWriteUtcTime = (r[5].StartsWith("-") ? now.AddMinutes(double.Parse(r[5], CultureInfo.InvariantCulture)) : DateTime.Parse(r[5], CultureInfo.InvariantCulture))
                        .ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture),
                    PcRemovalDate = r.Length > 6 && r[6] != "" ? new DateTimeOffset(DateTime.Parse(r[6], CultureInfo.InvariantCulture), TimeSpan.Zero) : EdgeDeviceMngInfo.DbDefaultDate,
                })
                .ToList();
        }
    }
}
