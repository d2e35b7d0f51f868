// Stand-in for the server's side of the cut results: the chip fragmentation auto-tune runs that the
// auto-tune history lists (SearchChipFragAutoTuneProgressInfos), from chip_frag_auto_tunes.csv (one row a run),
// of the machine asked for when the user sees it, narrowed to one process when a process begin is given,
// newest first. The cut-result files themselves are read through the file cache (CompareAndReadFiles, from
// files/CutResults/<mcId>/<yyyyMMdd>/<yyyyMMdd_HHmmss>/).
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchChipFragAutoTuneProgressInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchChipFragAutoTuneProgressInfosResponse")]
        List<ChipFragAutoTuneProgressInfo> SearchChipFragAutoTuneProgressInfos(string loginKey, SearchChipFragAutoTuneProgressInfoArgs args);
    }

    public partial class MainService
    {
        public List<ChipFragAutoTuneProgressInfo> SearchChipFragAutoTuneProgressInfos(string loginKey, SearchChipFragAutoTuneProgressInfoArgs args)
        {
            if (Visible(Get(loginKey).User, false).Any(x => x.McId == args.McId) == false)
                return new List<ChipFragAutoTuneProgressInfo>();
            return ReadRecords<ChipFragAutoTuneProgressInfo>("chip_frag_auto_tunes.csv")
                .Where(x => x.McId == args.McId && (args.ProcessBeginDate == default || x.ProcessBeginDate == args.ProcessBeginDate))
                .OrderByDescending(x => x.StartDate).ToList();
        }
    }
}
