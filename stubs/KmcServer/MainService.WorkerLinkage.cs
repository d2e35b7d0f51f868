// Stand-in for the server's human-detection videos (GetHumanDetectVideo), which the worker-linkage plug-in downloads
// for a time of its worker/machine timeline: the recordings are listed in human_detect_videos.csv (camera's machine
// id, begin, end, file under files/HumanDetectVideos); the answer is the recording of the camera whose span holds the
// time asked for, with its bytes, or none. The worker states and areas themselves are day files under
// files/WorkerLinkages (<mcId>/<yyyyMMdd>.csv and <mcId>/areas.csv), handed out as the operation logs are.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetHumanDetectVideo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetHumanDetectVideoResponse")]
        GetHumanDetectVideoResult GetHumanDetectVideo(string loginKey, GetHumanDetectVideoArgs args);
    }

    public partial class MainService
    {
        public GetHumanDetectVideoResult GetHumanDetectVideo(string loginKey, GetHumanDetectVideoArgs args)
        {
            Get(loginKey);
            DateTime At(string s) => DateTime.ParseExact(s, "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture);
            var row = CsvRows(Path.Combine(Store.Dir, "human_detect_videos.csv"))
                .FirstOrDefault(r => r[0] == args.HumanDetectMcId && At(r[1]) <= args.Date && args.Date < At(r[2]));
            var file = row == null ? null : Path.Combine(Store.Dir, "files", "HumanDetectVideos", row[3]);
            if (file == null || !File.Exists(file)) return new GetHumanDetectVideoResult { Exist = false };
            return new GetHumanDetectVideoResult { Exist = true, FileName = row[3], Bytes = File.ReadAllBytes(file) };
        }
    }
}
