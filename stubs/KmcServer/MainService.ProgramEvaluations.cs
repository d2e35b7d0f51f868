// Stand-in for the server's side of the NC program evaluation (ProgramEvaluationPlugin): each machine's feature
// settings per process (Get/UpdateProgramEvaluationFeatureConfig; the process ends come from SearchDwhProcessEndTimes,
// MainService.CutResultOverlay.cs), one row a machine and process key in program_evaluation_features.csv: the features confirmed as not usable, by name, separated by spaces.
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
