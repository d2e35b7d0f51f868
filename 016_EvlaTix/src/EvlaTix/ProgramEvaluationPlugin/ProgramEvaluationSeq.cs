/*
 * Runs one program evaluation window: it copies the plugin-wide search settings into its own
 * SearchConfig, opens the form, and writes those settings back when the form closes. RefreshResult
 * reads the cut results for the selected machine and process start and keeps the base Result. It
 * then fetches the machine's feature config from the service, and Revaluate builds
 * RevaluationResult from a clone of Result. ShowConfirmUtilization lets the user edit that feature
 * config in a dialog, stores it through the service and revaluates. It relies on the CutResult
 * left by the last RefreshResult.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using EvlaTix.ProgramEvaluationPlugin.Guis;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ProgramEvaluations;
using GalleVio.ServiceArgses;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.ProgramEvaluationPlugin
{
    class ProgramEvaluationSeq
    {
        private ProgramEvaluationForm Form { get; }
        public ProgramEvaluationSearchConfig SearchConfig { get; } = new ProgramEvaluationSearchConfig();

        Pre<List<MachineInfo>> PreMcs { get; }

        public ProgramEvaluationSeq()
        {
            // The delegate keeps only machines whose major type reports program evaluation
            // support; Mcs reads its value through PreMcs.Value.
            PreMcs = new Pre<List<MachineInfo>>(() =>
            {
                var McInfos = Program.Viewer
                    .GetMachineInfos(false)
                    .ToList()
                    .Where(x => x.MajorType.ProgramEvaluationSupport())
                    .ToList();
                return McInfos;
            });

            // The session works on a copy, so edits in the form reach ViewerPlugin.Config only
            // when the form closes.
            SearchConfig.CopyFrom(ViewerPlugin.Config.Search);
            Form = new ProgramEvaluationForm(this);
        }

        public void Show(ProgramEvaluationShareConfig shareConfig = null)
        {
            // The date range is reset to one month back through today on each Show; a share config
            // is applied after this, so it comes last.
            var today = DateTime.Today;
            SearchConfig.BeginDate = today.AddMonths(-1);
            SearchConfig.EndDate = today;

            if (shareConfig != null)
            {
                Form.SetConfigFromShare(shareConfig);
            }

            Program.Viewer.AddChildForm(Form);

            // The handler unsubscribes itself on close, so the closed form keeps no reference to
            // this session.
            Form.FormClosed += Form_FormClosed;
        }

        private void Form_FormClosed(object sender, System.Windows.Forms.FormClosedEventArgs e)
        {
            Form.FormClosed -= Form_FormClosed;
            ViewerPlugin.Config.Search.CopyFrom(SearchConfig);
        }

        /// <summary>
        /// Uses CutResult.Mc and the process info from the last RefreshResult to say which machine
        /// and process the updated config belongs to.
        /// </summary>
        public void ShowConfirmUtilization()
        {
            new ConfirmUtilizationForm(FeatureConfig, CutResult.Mc)
                .ShowDialog()
                .IfNotOkThenCancel();

            var args = new UpdateProgramEvaluationFeatureConfigArgs
            {
                McId = CutResult.Mc.McId,
                Config = FeatureConfig,
            };
            args.ProcessInfo.CopyFrom(CutResult.GetProcessInfo());

            // The config returned by the service replaces the local one, and Revaluate uses that
            // returned value.
            FeatureConfig = Program.Viewer.Service.UpdateProgramEvaluationFeatureConfig(args);

            Revaluate();
        }

        public List<MachineInfo> Mcs
        {
            get
            {
                return PreMcs.Value;
            }
        }


        public ProgramEvaluationResult Result { get; private set; } = new ProgramEvaluationResult();
        public ProgramEvaluationResult RevaluationResult { get; private set; } = new ProgramEvaluationResult();

        /// <summary>
        /// Shared by RefreshResult, ShowConfirmUtilization and Revaluate; it is the feature config
        /// applied on each revaluation.
        /// </summary>
        ProgramEvaluationFeatureConfig FeatureConfig { get; set; } = new ProgramEvaluationFeatureConfig(); 

        public CutResult CutResult { get; private set; } = new CutResult();
        
        public void RefreshResult()
        {
            // A default ProcessBeginDate means no process was chosen, so it throws with resource
            // string 1 before any file is read.
            if (SearchConfig.ProcessBeginDate == default(DateTime))
            {
                Program.ThrowException(ResStr(1));
            }

            // CutResult is replaced for the selected machine before reading, and the bool from
            // ReadAll is passed to IfFalseThenCancel.
            var r = new CutResultFileReader(SearchConfig.ProcessBeginDate);
            CutResult = new CutResult(SearchConfig.Mc);
            r.ReadAll
                (
                CutResult,
                SearchConfig.Mc.McId,
                false
                )
            .IfFalseThenCancel();

            // Result is kept as the unmodified base that every later revaluation starts from.
            Result = CutResult.TargetPathResult.GetProgramEvaluationResult();
            var args = new GetProgramEvaluationFeatureConfigArgs
            {
                McId = CutResult.Mc.McId,
            };
            args.ProcessInfo.CopyFrom(CutResult.GetProcessInfo());
            FeatureConfig = Program.Viewer.Service.GetProgramEvaluationFeatureConfig(args);

            Revaluate();
        }
        void Revaluate()
        {
            // Cloning keeps RevaluateByFeature from changing Result, so repeated config edits
            // never compound on each other.
            RevaluationResult = Result.CloneAndCast<ProgramEvaluationResult>();
            RevaluationResult.Config.Feature.CopyFrom(FeatureConfig);
            RevaluationResult.RevaluateByFeature();
        }

        public List<ProcessEnd> SearchTargetProcesses()
        {
            var c = CreateSearchCondition();
            var process = new PipeProcessInfo(SearchConfig.Process);
            // The search is limited to the selected machine, the BeginDate–EndDate range and
            // SearchConfig.Process.
            var ret = Program.Viewer.Service.SearchDwhProcessEnd(c, process);
            return ret;
        }

        public ProcessEndSearchCondition CreateSearchCondition()
        {
            var ret = new ProcessEndSearchCondition();
            var c = SearchConfig;
            ret.SelectedMcIdList = new List<string> { c.Mc.McId };
            ret.FromDate = c.BeginDate;
            ret.ToDate = c.EndDate;
            return ret;
        }

        public static string GetScoreAndAllocStr((ProgramEvaluationResultItem Result, ProgramEvaluationConfigItem Config, double TargetLengthRatio) args)
        {
            // Both the score and the 100-point maximum are scaled by the length ratio. For
            // example, Score 80 with ratio 0.5 gives "40 / 50", and "0.#" rounds 83.33 to "83.3".
            var score = args.Result.Score * args.TargetLengthRatio;
            var maxScore = 100.0 * args.TargetLengthRatio;
            var ret = string.Format("{0:0.#} / {1:0.#}", score, maxScore);
            return ret;
        }

        public static string GetStars(ProgramEvaluationResult result)
        {
            string ret;
            var total = result.TotalScore;
            // A total below 50 gives one star and 50 through 79 gives two; anything above 79 gives
            // three.
            if (total < 50)
            {
                ret = "||★☆☆||".RemoveWPipe();
            }
            else if (total <= 79)
            {
                ret = "||★★☆||".RemoveWPipe();
            }
            else
            {
                ret = "||★★★||".RemoveWPipe();
            }
            return ret;
        }

        static string ResStr(int no)
        {
            // Strings are looked up under this class's name, so the numbers are local to
            // ProgramEvaluationSeq.
            return ViewerPlugin.ResStr.Get(nameof(ProgramEvaluationSeq), no);
        }
    }
}
