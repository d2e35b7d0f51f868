// Stand-in for the server's side of the chip fragmentation auto-tune (it commands the machine, which is
// not rebuilt here): a started run is stored in chip_frag_auto_tunes.csv (the runs the history lists),
// its progress is read back from that row as it stands (a run or test moves it on by editing the row),
// abort and retry change its state there.
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetChipFragAutoTuneProgressInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetChipFragAutoTuneProgressInfoResponse")]
        ChipFragAutoTuneProgressInfo GetChipFragAutoTuneProgressInfo(string loginKey, string id);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/StartChipFragAutoTune", ReplyAction = MainServiceNs.Ns + "/IMainService/StartChipFragAutoTuneResponse")]
        StartChipFragAutoTuneResult StartChipFragAutoTune(string loginKey, StartChipFragAutoTuneArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AbortChipFragAutoTune", ReplyAction = MainServiceNs.Ns + "/IMainService/AbortChipFragAutoTuneResponse")]
        AbortChipFragAutoTuneResult AbortChipFragAutoTune(string loginKey, AbortChipFragAutoTuneArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/RetryChipFragAutoTune", ReplyAction = MainServiceNs.Ns + "/IMainService/RetryChipFragAutoTuneResponse")]
        RetryChipFragAutoTuneResult RetryChipFragAutoTune(string loginKey, RetryChipFragAutoTuneArgs args);
    }

    public partial class MainService
    {
        const string AutoTunesFile = "chip_frag_auto_tunes.csv";

        ChipFragAutoTuneProgressInfo FindAutoTune(string id) => ReadRecords<ChipFragAutoTuneProgressInfo>(AutoTunesFile).FirstOrDefault(x => x.Id == id);

        ChipFragAutoTuneProgressInfo SaveAutoTune(ChipFragAutoTuneProgressInfo info, ChipFragAutoTuneState state)
        {
            info.State = state;
            info.LastUpdateDate = DateTime.Now;
            WriteRecord(AutoTunesFile, info, x => x.Id);
            return info;
        }

        public ChipFragAutoTuneProgressInfo GetChipFragAutoTuneProgressInfo(string loginKey, string id)
        {
            Get(loginKey);
            return FindAutoTune(id);
        }

        /// <summary>A run starts waiting for the machine, on a machine the user sees only</summary>
        public StartChipFragAutoTuneResult StartChipFragAutoTune(string loginKey, StartChipFragAutoTuneArgs args)
        {
            var info = args.Info;
            if (info == null || Visible(Get(loginKey).User, false).Any(x => x.McId == info.McId) == false)
                return new StartChipFragAutoTuneResult { Success = false };
            info.Id = Guid.NewGuid().ToString("N");
            info.StartDate = DateTime.Now;
            info.StartAmpMultiplier = info.CurrentAmpMultiplier;
            return new StartChipFragAutoTuneResult { Success = true, Info = SaveAutoTune(info, ChipFragAutoTuneState.StartWaiting) };
        }

        /// <summary>Only a running tune can be aborted</summary>
        public AbortChipFragAutoTuneResult AbortChipFragAutoTune(string loginKey, AbortChipFragAutoTuneArgs args)
        {
            Get(loginKey);
            var info = FindAutoTune(args.Id);
            if (info == null || info.State < ChipFragAutoTuneState.StartWaiting || info.State > ChipFragAutoTuneState.Measuring)
                return new AbortChipFragAutoTuneResult { Success = false };
            SaveAutoTune(info, ChipFragAutoTuneState.Abort);
            return new AbortChipFragAutoTuneResult { Success = true };
        }

        /// <summary>A failed tune starts again from waiting for the machine, its error cleared</summary>
        public RetryChipFragAutoTuneResult RetryChipFragAutoTune(string loginKey, RetryChipFragAutoTuneArgs args)
        {
            Get(loginKey);
            var info = FindAutoTune(args.Id);
            if (info == null || info.State != ChipFragAutoTuneState.Error)
                return new RetryChipFragAutoTuneResult { Success = false };
            info.ErrorContents = "";
            return new RetryChipFragAutoTuneResult { Success = true, Info = SaveAutoTune(info, ChipFragAutoTuneState.StartWaiting) };
        }
    }
}
