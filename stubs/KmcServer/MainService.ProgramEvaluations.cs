// Stand-in for the server's side of the NC program evaluation (ProgramEvaluationPlugin): the process ends of a
// machine's process in a period (SearchDwhProcessEndTimes, from the process end files), and each machine's feature
// settings per process (Get/UpdateProgramEvaluationFeatureConfig), one row a machine and process key in
// program_evaluation_features.csv: the features confirmed as not usable, by name, separated by spaces.
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ProgramEvaluations;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhProcessEndTimes", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhProcessEndTimesResponse")]
        List<ProcessEnd> SearchDwhProcessEndTimes(string loginKey, ProcessEndSearchCondition condition, PipeProcessInfo processInfo);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetProgramEvaluationFeatureConfig", ReplyAction = MainServiceNs.Ns + "/IMainService/GetProgramEvaluationFeatureConfigResponse")]
        ProgramEvaluationFeatureConfig GetProgramEvaluationFeatureConfig(string loginKey, GetProgramEvaluationFeatureConfigArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateProgramEvaluationFeatureConfig", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateProgramEvaluationFeatureConfigResponse")]
        ProgramEvaluationFeatureConfig UpdateProgramEvaluationFeatureConfig(string loginKey, UpdateProgramEvaluationFeatureConfigArgs args);
    }

    /// <summary>A row of program_evaluation_features.csv</summary>
    public class ProgramEvaluationFeatureRow
    {
        public string McId { get; set; } = "";
        public string ProcessKey { get; set; } = "";
        public string UnusableFeatures { get; set; } = "";
    }

    public partial class MainService
    {
        const string ProgramEvaluationFeaturesFile = "program_evaluation_features.csv";

        /// <summary>The process ends of the selected machines in the period, of the process given (its filled fields), oldest first</summary>
        public List<ProcessEnd> SearchDwhProcessEndTimes(string loginKey, ProcessEndSearchCondition condition, PipeProcessInfo processInfo)
        {
            var mcIds = condition.SelectedMcIdList ?? new List<string>();
            var p = processInfo ?? new PipeProcessInfo();
            bool Is(string filter, string value) => string.IsNullOrEmpty(filter) || filter == value;
            return SearchDwhProcessEnd2(loginKey, condition, int.MaxValue, 0).ResultList
                .Where(x => mcIds.Count == 0 || mcIds.Contains(x.McId))
                .Where(x => Is(p.PartsNum, x.WorkPartsNo) && Is(p.ProcessName, x.ProcessName) && Is(p.PrgName, x.MainPrgNo))
                .OrderBy(x => x.StartDate).ToList();
        }

        public ProgramEvaluationFeatureConfig GetProgramEvaluationFeatureConfig(string loginKey, GetProgramEvaluationFeatureConfigArgs args)
        {
            Get(loginKey);
            var row = ReadRecords<ProgramEvaluationFeatureRow>(ProgramEvaluationFeaturesFile)
                .FirstOrDefault(x => x.McId == args.McId && x.ProcessKey == args.ProcessInfo.ProcessKey);
            return new ProgramEvaluationFeatureConfig
            {
                UnusableFeatures = (row?.UnusableFeatures ?? "").Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries)
                    .Select(x => (ProgramEvaluationFeature)Enum.Parse(typeof(ProgramEvaluationFeature), x)).ToList(),
            };
        }

        public ProgramEvaluationFeatureConfig UpdateProgramEvaluationFeatureConfig(string loginKey, UpdateProgramEvaluationFeatureConfigArgs args)
        {
            Get(loginKey);
            var row = new ProgramEvaluationFeatureRow
            {
                McId = args.McId, ProcessKey = args.ProcessInfo.ProcessKey,
                UnusableFeatures = string.Join(" ", (args.Config?.UnusableFeatures ?? new List<ProgramEvaluationFeature>()).Distinct()),
            };
            WriteRecord(ProgramEvaluationFeaturesFile, row, x => x.McId + "|" + x.ProcessKey);
            return GetProgramEvaluationFeatureConfig(loginKey, new GetProgramEvaluationFeatureConfigArgs { McId = args.McId, ProcessInfo = args.ProcessInfo });
        }
    }
}
