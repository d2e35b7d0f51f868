// Stand-in for the server's installed EnOcean sensors (GetEnOceanSensorInfos): the sensors of enocean_sensors.csv
// installed on the machines asked for that the session's user sees.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetEnOceanSensorInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetEnOceanSensorInfosResponse")]
        List<EnOceanSensorInfo> GetEnOceanSensorInfos(string loginKey, List<string> mcIds);
    }

    public partial class MainService
    {
        public List<EnOceanSensorInfo> GetEnOceanSensorInfos(string loginKey, List<string> mcIds)
        {
            var visible = new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId).Where(x => mcIds?.Contains(x) ?? false));
            return CsvRows(Path.Combine(Store.Dir, "enocean_sensors.csv"))
                .Where(r => visible.Contains(r[0]))
                .Select(r => new EnOceanSensorInfo
                {
                    McId = r[0],
                    Name = r[1],
                    Type = (EnOceanSensorType)Enum.Parse(typeof(EnOceanSensorType), r[2], true),
                    Model = r[3],
                    DeviceId = r[4],
                    ChNo = r[5],
                    ConfigStr = r[6],
                    LastCommunicationDate = r[7] == "" ? default : new DateTimeOffset(DateTime.Parse(r[7], CultureInfo.InvariantCulture), TimeSpan.Zero),
                    ImageCount = int.Parse(r[8]),
                    BatteryLevel = int.Parse(r[9]),
                })
                .ToList();
        }
    }
}
