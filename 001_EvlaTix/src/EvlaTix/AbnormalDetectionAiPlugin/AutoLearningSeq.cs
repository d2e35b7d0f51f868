/*
 * Drives an automatic-learning setup for one machine. AutoLearningSeq holds the config, the
 * learning info, the last cut result and the tool list, and hands itself to a form that the viewer
 * hosts. RefreshConfigAndInfo clears all of this state, loads the stored config and info for the
 * chosen machine from the viewer service, and fills in a default program name and date range. It
 * then reads the cut result and tools of the latest process end. Learn runs the mixin's
 * ValidateLast, which needs LastCutResult and the machine list to be current, and then sends the
 * config back to the service.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb.SearchConditions.Plugin;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    internal class AutoLearningSeq : ICommonLearningSeq, INameAndValuesGetMethod
    {
        AutoLearningForm Form { get; }
        /// <summary>
        /// Wraps a query of the viewer's machine list, filtered to entries whose MajorType passes
        /// IsMc; Mcs reads its Value.
        /// </summary>
        Pre<List<MachineInfo>> PreMcs { get; }
        public AutoLearningConfig Config { get; } = new AutoLearningConfig();
        public AutoLearningInfo Info { get; } = new AutoLearningInfo();
        public CutResult LastCutResult { get; private set; } = new CutResult();
        public SortedList<int, Tool> Tools { get; private set; } = new SortedList<int, Tool>();

        public AutoLearningSeq()
        {
            // PreMcs must be assigned before RefreshConfigAndInfo, because that method reaches Mcs
            // through Config.GetMc.
            PreMcs = new Pre<List<MachineInfo>>(() => Program.Viewer.MachineInfos.ToList().Where(x => x.MajorType.IsMc()).ToList());
            RefreshConfigAndInfo();

            Form = new AutoLearningForm(this);
        }

        public void Show()
        {
            Program.Viewer.AddChildForm(Form);
            Form.Draw();
        }

        public List<MachineInfo> Mcs => PreMcs.Value;

        public void SelectMc(IWin32Window owner)
        {
            var mc = Config.GetMc(this);
            // The machine currently in the config is preselected in the list. A null selection
            // returns early and leaves the config untouched.
            var selectedItem = Mcs.FirstOrDefault(x => x.McId == mc?.McId);
            var mcSelected = MachineInfoMixIn.SelectItem(Mcs, owner, selectedItem, true);
            if (mcSelected == null)
            {
                return;
            }
            Config.McId = mcSelected.McId;
            // Reloads the stored config for the new machine, so values edited for the previous
            // machine are replaced.
            RefreshConfigAndInfo();
        }

        public void Learn()
        {
            // Validation and the derived fields are completed before the service call. The message
            // is resource 1, with resource 2 appended only when learning is enabled.
            Config.ValidateLast(this);
            Program.Viewer.Service.SetAiAutoLearningConfig(Config);
            var msg = ResStr(1);
            if (Config.Enabled)
            {
                msg += ResStr(2);
            }
            MsgBox.Show(msg);
        }
        void ICommonLearningSeq.Validate()
        {
            Config.Validate();
            // DivisionAuto is forced to true after each validation through this interface,
            // whatever the pages set.
            Config.DivisionAuto = true;
        }

        List<Type> ICommonLearningSeq.GetPages()
        {
            return new List<Type>
            {
                typeof(Pages.McPage),
                typeof(Pages.AutoLearningEnabledPage),
                typeof(Pages.DatePage),
                typeof(Pages.TrendTypesForAutoPage),
                typeof(Pages.FilterForAutoPage),
                typeof(Pages.SimulatedNgDataPage),
                typeof(Pages.NormalizationParamPage),
                typeof(Pages.LearningRatioPage),
                typeof(Pages.AiSelectPage),
                typeof(Pages.SettingEndPage),
            };
        }

        bool ICommonLearningSeq.IsValidPage(Type pageType)
        {
            // Apart from the machine page, the enabled toggle and the end page, every page applies
            // only while Config.Enabled is true. A type that is not listed falls through to
            // Exception().
            return pageType.Switch()
                .Case<bool>(typeof(Pages.McPage), () => true)
                .Case(typeof(Pages.AutoLearningEnabledPage), () => true)
                .Case(typeof(Pages.DatePage), () => Config.Enabled)
                .Case(typeof(Pages.TrendTypesForAutoPage), () => Config.Enabled)
                .Case(typeof(Pages.FilterForAutoPage), () => Config.Enabled)
                .Case(typeof(Pages.SimulatedNgDataPage), () => Config.Enabled)
                .Case(typeof(Pages.NormalizationParamPage), () => Config.Enabled)
                .Case(typeof(Pages.LearningRatioPage), () => Config.Enabled)
                .Case(typeof(Pages.AiSelectPage), () => Config.Enabled)
                .Case(typeof(Pages.SettingEndPage), () => true)
                .Exception();
        }

        public ILearningCommonConfig CommonConfig => Config;
        bool ICommonLearningSeq.ProgramNameEditable => true;
        public string GetColName(int index)
        {
            // Falls back to an empty string when no trend info or no name is found at the index.
            return Config.TrendInfos.ValueOrDefault(index)?.Name ?? "";
        }

        public void RefreshConfigAndInfo()
        {
            Skin.Progress(ResStr(3), () =>
            {
                var mcId = Config.McId;
                Config.Validate();
                // The reset happens before the empty-machine check. With no machine, Info stays
                // cleared, LastCutResult stays empty and Tools stays empty.
                Info.Clear();
                LastCutResult = new CutResult();
                Tools.Clear();
                if (mcId.IsNullOrEmpty())
                {
                    return;
                }
                Config.CopyFrom(Program.Viewer.Service.GetAiAutoLearningConfig(Config.McId));
                if (Config.ProgramName.IsNullOrEmpty())
                {
                    Config.SetDefaultProgramName();
                }
                if (Config.DateMax.IsDefault())
                {
                    // If today is day D, DateMax becomes midnight of D minus one day. DateMin
                    // below then becomes the same date one year earlier.
                    Config.DateMax = DateTime.Now.Date - 1.Day();
                }
                if (Config.DateMin.IsDefault())
                {
                    Config.DateMin = Config.DateMax.AddYears(-1);
                }
                RefreshInfo();
                var ends = GetProcessEnds();
                // With no usable process end, LastCutResult stays the empty result and the tools
                // are not reloaded.
                if (ends.IsNullOrEmpty())
                {
                    return;
                }
                // ends is sorted by StartDate descending, so First() is the latest remaining
                // process end. Only Item1 of the returned tuple is kept.
                var result = SearchResult.ReadCutResult(Config.GetMc(this), ends.First().StartDate);
                LastCutResult = result.Item1;
                RefreshTools();
            });
        }

        public void RefreshInfo()
        {
            Info.Clear();
            if (Config.McId.IsNullOrEmpty())
            {
                return;
            }
            Info.CopyFrom(Program.Viewer.Service.GetAiAutoLearningInfo(Config.McId));
        }

        private List<ProcessEnd> GetProcessEnds()
        {
            // Searches this machine's process ends from the past year, requested in descending
            // EndDate order.
            var condition = new ProcessEndSearchCondition()
            {
                McIdFilterEnabled = true,
                SelectedMcIdList = List.New(Config.McId),
                FromDate = 1.Year().Ago(),
                ToDate = DateTime.Now,
                SortColumn = "EndDate",
                Acending = false,
            };
            var result = Program.Viewer.Service.SearchDwhProcessEnd(condition, 100, 0).ResultList.Cast<ProcessEnd>().ToList();
            // The list is re-sorted by StartDate, newest first, because callers take First() as
            // the latest start. Invalid entries are then dropped.
            result.Sort((x, y) => y.StartDate.CompareTo(x.StartDate));
            return result.RemoveInvalidProcessEnd();
        }

        private void RefreshTools()
        {
            // When the read fails, or the result has no First entry, Tools ends up as an empty
            // list rather than null.
            if (!Program.Viewer.DbManager.ReadTools(Config.McId, out var tools))
            {
                tools = new Tools();
            }
            Tools = tools?.First?.ToolNoKeyItems ?? new SortedList<int, Tool>();
        }


        void ICommonLearningSeq.ValidateProgramName()
        {
            Config.ValidateProgramName();
        }
        public KeyValueList<string, string> GetNameAndValues()
        {
            // Flattens config and info under the prefixes "Config" and "Info", then adds the last
            // cut begin date and the tool count.
            var ret = new KeyValueList<string, string>();
            ret.AddRange(this.Config.GetNameAndValues("Config"));
            ret.AddRange(this.Info.GetNameAndValues("Info"));
            ret.Add("LastCutResult.BeginDate", LastCutResult.BeginDate.ToYYMMDD_HHMMSS(false));
            ret.Add("Tools.Count", $"{Tools.Count}");
            return ret;
        }

        /// <summary>
        /// The display name always reads as empty and ignores assignments. DisplayNameVisible hides
        /// it.
        /// </summary>
        public string DisplayName { get => ""; set { } }
        bool ICommonLearningSeq.DisplayNameVisible => false;

        public void ValidateDisplayName()
        {
        }
        public void ValidateTrendInfos()
        {
            Config.ValidateTrendInfos(this);
        }
        public void RefreshTrendInfos()
        {
            Config.RefreshTrendInfos(this);
        }
        public List<CutResultTrendInfo> GetValidTrendInfos()
        {
            return SearchResult.GetValidTrendInfos(LastCutResult);
        }
        public bool ModelEvaluationVisible => false;

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AutoLearningSeq), no);
    }

    internal static class AutoLearningConfigMixIn
    {
        public static void SetDefaultProgramName(this AutoLearningConfig config)
        {
            config.ProgramName = LearningConfigMixIn.GetDefaultProgramName();
        }
        public static MachineInfo GetMc(this AutoLearningConfig config, AutoLearningSeq seq)
        {
            // Never returns null. An empty MachineInfo comes back when McId is empty or not found
            // in Mcs, and ValidateMcId detects that case through its empty Name.
            return config.McId.IsNullOrEmpty() ? new MachineInfo()
                : seq.Mcs.FirstOrDefault(x => x.McId == config.McId, new MachineInfo());
        }
        public static void ValidateAll(this AutoLearningConfig config, AutoLearningSeq seq)
        {
            // The machine check runs before the trend info check. Trend info, tool number and
            // program name checks do nothing while learning is disabled.
            config.Validate();
            config.ValidateMcId(seq);
            config.ValidateTrendInfos(seq);
            config.ValidateToolNos();
            config.ValidateProgramName();
        }
        public static void ValidateMcId(this AutoLearningConfig config, AutoLearningSeq seq)
        {
            if (config.McId.IsNullOrWhiteSpace())
            {
                Program.ThrowException(ResStr(1));
            }
            // An id that is set but matches no machine in Mcs yields the empty MachineInfo, so its
            // empty Name triggers the second error.
            if (config.GetMc(seq).Name.IsNullOrEmpty())
            {
                Program.ThrowException(ResStr(2));
            }
        }
        public static void ValidateProgramName(this AutoLearningConfig config)
        {
            if (config.Enabled.Not())
            {
                return;
            }
            LearningConfigMixIn.ValidateProgramName(config.ProgramName);
        }
        public static void ValidateTrendInfos(this AutoLearningConfig config, AutoLearningSeq seq)
        {
            if (config.Enabled.Not())
            {
                return;
            }
            if (config.TrendInfos.IsNullOrEmpty())
            {
                Program.ThrowException(ResStr(3));
            }
            // A non-empty list is still filtered here against the valid trend infos of the last
            // cut result.
            config.RefreshTrendInfos(seq);
        }
        public static void RefreshTrendInfos(this AutoLearningConfig config, AutoLearningSeq seq)
        {
            config.TrendInfos.Sort();
            var infos = seq.GetValidTrendInfos();
            // Keeps only entries present in the last cut result's valid trend infos. Matching
            // follows CutResultTrendInfo equality.
            config.TrendInfos.RemoveAll(x => infos.Contains(x).Not());
            if (config.TrendInfos.IsNullOrEmpty())
            {
                // Example: configured {A, B} with valid {B, C} keeps {B}. Configured {A} with
                // valid {B, C} empties the list, which is then refilled with the defaults that
                // intersect {B, C}.
                config.TrendInfos.AddRange(config.DefaultTrendInfos().Intersect(infos));
            }
        }
        public static void ValidateToolNos(this AutoLearningConfig config)
        {
            if (config.Enabled.Not())
            {
                return;
            }
            if (config.ToolNos.IsNullOrEmpty())
            {
                Program.ThrowException(ResStr(4));
            }
        }
        public static void ValidateLast(this AutoLearningConfig config, AutoLearningSeq seq)
        {
            config.ValidateAll(seq);
            if (config.NormalizationParamFile != null)
            {
                // The normalization file's text is stored in the config when a file is set, so the
                // text goes with the config to the service.
                config.NormalizationParamFileText = config.NormalizationParamFile.ReadAllText();
            }
            // TorqueSrc comes from LastCutResult and ExcludeDelay from the selected machine. Both
            // therefore depend on RefreshConfigAndInfo having run for the current McId.
            config.TorqueSrc = seq.LastCutResult.TorqueSource;
            var mc = config.GetMc(seq);
            config.ExcludeDelay = mc.ExcludeDelayForAi;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AutoLearningConfig), no);
    }
}
