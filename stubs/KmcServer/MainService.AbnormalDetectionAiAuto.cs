// Stand-in for the server's side of 001's auto learning: a machine's auto learning setting (GetAiAutoLearningConfig /
// SetAiAutoLearningConfig), kept as its ini text in ai_auto_learning/<mcId>.ini, and its state (GetAiAutoLearningInfo),
// computed from the setting, the machine's process ends of its period (those SearchDwhProcessEnd reads) and the finished learnings of
// those processes (the results viewer's learnings). The server's own AI creation is not rebuilt: a process counts as
// created once a finished learning of the machine's process stands. The auto learnings of several machines
// (GetAiMultiAutoLearnings / SetAiMultiAutoLearningConfig / DeleteAiMultiAutoLearning) are kept in
// ai_multi_auto_learnings.xml as the contract serializes them, stored in place of their Id with the time they were sent;
// their results are the finished learnings of the machines learned.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.ServiceModel;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMS.LinqToSql;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAiAutoLearningConfig", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAiAutoLearningConfigResponse")]
        AutoLearningConfig GetAiAutoLearningConfig(string loginKey, string mcId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetAiAutoLearningConfig", ReplyAction = MainServiceNs.Ns + "/IMainService/SetAiAutoLearningConfigResponse")]
        void SetAiAutoLearningConfig(string loginKey, AutoLearningConfig config);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAiAutoLearningInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAiAutoLearningInfoResponse")]
        AutoLearningInfo GetAiAutoLearningInfo(string loginKey, string mcId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAiMultiAutoLearnings", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAiMultiAutoLearningsResponse")]
        List<AiMultiAutoLearning> GetAiMultiAutoLearnings(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetAiMultiAutoLearningConfig", ReplyAction = MainServiceNs.Ns + "/IMainService/SetAiMultiAutoLearningConfigResponse")]
        void SetAiMultiAutoLearningConfig(string loginKey, MultiAutoLearningConfig config, List<string> reLearningMcIds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteAiMultiAutoLearning", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteAiMultiAutoLearningResponse")]
        void DeleteAiMultiAutoLearning(string loginKey, string id);
    }

    public partial class MainService
    {
        string AutoLearningPath(string loginKey, string mcId)
        {
            if (!Visible(Get(loginKey).User, false).Any(x => x.McId == mcId)) { throw new FaultException("The machine is not found: " + mcId); }
            return Path.Combine(Store.Dir, "ai_auto_learning", mcId + ".ini");
        }

        /// <summary>The machine's stored setting; a new one of the machine when none is stored</summary>
        public AutoLearningConfig GetAiAutoLearningConfig(string loginKey, string mcId)
        {
            var path = AutoLearningPath(loginKey, mcId);
            var config = new AutoLearningConfig();
            if (File.Exists(path)) { config.FromConfigString(File.ReadAllText(path)); }
            config.McId = mcId;
            return config;
        }

        public void SetAiAutoLearningConfig(string loginKey, AutoLearningConfig config)
        {
            var path = AutoLearningPath(loginKey, config.McId);
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            File.WriteAllText(path, config.ToConfigString());
        }

        /// <summary>
        /// Disabled while the setting is off; else the processes of the machine's process ends in its period, those with a
        /// finished learning counted as created: requested (none yet), creating (some), completed (all)
        /// </summary>
        public AutoLearningInfo GetAiAutoLearningInfo(string loginKey, string mcId)
        {
            var config = GetAiAutoLearningConfig(loginKey, mcId);
            var info = new AutoLearningInfo { McId = mcId, State = AutoLearningState.Disabled };
            if (!config.Enabled) { return info; }
            var condition = new ProcessEndSearchCondition { FromDate = config.DateMin.Date, ToDate = config.DateMax.Date.AddDays(1) };
            info.AllProcessInfos = SearchHistory<ProcessEnd>(loginKey, "process_ends.csv|grouping_process_ends.csv|welder_process_ends.csv", "StartDate", condition, int.MaxValue, 0)
                .ResultList.Where(x => x.McId == mcId)
                .Select(x => new PipeProcessInfo { PartsNum = x.WorkPartsNo, ProcessName = x.ProcessName, PrgName = x.MainPrgNo })
                .GroupBy(x => x.ProcessKey).Select(x => x.First()).ToList();
            var learned = AiLearnings(loginKey).Select(x => x.Info).Where(x => x.Mc.McId == mcId && x.IsCompleted).ToList();
            info.CompletedProcessInfos = info.AllProcessInfos.Where(p => learned.Any(x => x.PrgName == p.PrgName && x.ProcessName == p.ProcessName)).ToList();
            info.State = info.CompletedProcessInfos.Count == 0 ? AutoLearningState.CreateRequested
                : info.CompletedProcessInfos.Count < info.AllProcessInfos.Count ? AutoLearningState.Creating : AutoLearningState.Completed;
            return info;
        }
   
        const string MultiAutoLearningsFile = "ai_multi_auto_learnings.xml";

        void WriteMultiAutoLearnings(List<AiMultiAutoLearning> all)
        {
            using (var stream = File.Create(Path.Combine(Store.Dir, MultiAutoLearningsFile)))
                new DataContractSerializer(typeof(List<AiMultiAutoLearning>)).WriteObject(stream, all);
        }

        /// <summary>The settings, each with the finished learnings of its machines learned (requested while it learns any)</summary>
        public List<AiMultiAutoLearning> GetAiMultiAutoLearnings(string loginKey)
        {
            var learnings = AiLearnings(loginKey).Select(x => x.Info).Where(x => x.IsCompleted).ToList();
            lock (Store)
                return ReadConfigs<AiMultiAutoLearning>(MultiAutoLearningsFile).Select(x =>
                {
                    var config = x.GetConfig();
                    var info = x.GetInfo();
                    info.LearningResultIds = learnings.Where(l => config.LearningMcIds.Contains(l.Mc.McId)).Select(l => l.Id).ToList();
                    x.SetInfo(info);
                    x.State = config.LearningMcIds.Count == 0 ? AutoLearningState.Disabled : AutoLearningState.CreateRequested;
                    return x;
                }).ToList();
        }

        public void SetAiMultiAutoLearningConfig(string loginKey, MultiAutoLearningConfig config, List<string> reLearningMcIds)
        {
            var user = Get(loginKey).User;
            lock (Store)
            {
                var all = ReadConfigs<AiMultiAutoLearning>(MultiAutoLearningsFile).Where(x => x.Id != config.Id).ToList();
                var learning = new AiMultiAutoLearning { Id = config.Id, CreatorLoginId = user.Id };
                learning.SetConfig(config);
                learning.SetInfo(new MultiAutoLearningInfo { LastRunDate = DateTime.Now });
                all.Add(learning);
                WriteMultiAutoLearnings(all);
            }
        }

        public void DeleteAiMultiAutoLearning(string loginKey, string id)
        {
            Get(loginKey);
            lock (Store)
                WriteMultiAutoLearnings(ReadConfigs<AiMultiAutoLearning>(MultiAutoLearningsFile).Where(x => x.Id != id).ToList());
        }
    }
}
