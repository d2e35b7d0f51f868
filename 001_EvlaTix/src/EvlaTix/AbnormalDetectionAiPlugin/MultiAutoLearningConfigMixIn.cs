/*
 * Extension methods that check and tidy a MultiAutoLearningConfig against a MultiAutoLearningSeq.
 * ValidateAll runs the config's own Validate, then the trend-info, program-name and display-name
 * checks; the checks shown here raise errors through Program.ThrowException with localized
 * messages. ValidateLast adds a date confirmation and then copies the normalization parameter
 * file's text into the config.
 */
namespace EvlaTix.AbnormalDetectionAiPlugin {
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows.Forms;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.Work;
    using EvlaTix.ViewerPluginBase;
    using GalleVio;
    using GalleVio.Ai;

    internal static class MultiAutoLearningConfigMixIn {
        public static void SetDefaultProgramName(this MultiAutoLearningConfig config) {
            config.ProgramName = LearningConfigMixIn.GetDefaultProgramName();
        }

        /// <summary>
        /// Each id in McIds yields one entry, in order; an id with no match in seq.Mcs yields a new
        /// MachineInfo instead of null.
        /// </summary>
        public static List<MachineInfo> GetMcs(this MultiAutoLearningConfig config, MultiAutoLearningSeq seq) =>
            config.McIds.ToList(mcId => seq.Mcs.FirstOrDefault(x => x.McId == mcId, new MachineInfo()));

        public static void ValidateAll(this MultiAutoLearningConfig config, MultiAutoLearningSeq seq) {
            config.Validate();
            config.ValidateTrendInfos(seq);
            config.ValidateProgramName();
            config.ValidateDisplayName();
        }

        public static void ValidateProgramName(this MultiAutoLearningConfig config) {
           LearningConfigMixIn.ValidateProgramName(config.ProgramName);
        }

        public static void ValidateDisplayName(this MultiAutoLearningConfig config) {
            if (config.DisplayName.IsNullOrEmpty()) {
                Program.ThrowException(ResStr(1));
            }
        }

        public static void ValidateTrendInfos(this MultiAutoLearningConfig config, MultiAutoLearningSeq seq) {
            if (config.TrendInfos.IsNullOrEmpty()) {
                Program.ThrowException(ResStr(2));
            }
            // The empty check runs before the refresh, so a non-empty list whose entries are all
            // invalid is replaced with the defaults instead of raising an error.
            config.RefreshTrendInfos(seq);
        }

        public static void RefreshTrendInfos(this MultiAutoLearningConfig config, MultiAutoLearningSeq seq) {
            config.TrendInfos.Sort();
            var infos = seq.GetValidTrendInfos();
            // Entries the sequence does not report as valid are dropped from the list in place;
            // the sort before it keeps what survives in sorted order.
            config.TrendInfos.RemoveAll(x => infos.Contains(x).Not());
            if (config.TrendInfos.IsNullOrEmpty()) {
                // Fallback is the defaults that are also valid, in the defaults' order with
                // duplicates removed; this can still leave the list empty.
                config.TrendInfos.AddRange(config.DefaultTrendInfos().Intersect(infos));
            }
        }

        public static void ValidateLast(this MultiAutoLearningConfig config, MultiAutoLearningSeq seq) {
            config.ValidateAll(seq);
            config.ConfirmDate();
            if (config.NormalizationParamFile != null) {
                config.NormalizationParamFileText = config.NormalizationParamFile.ReadAllText();
            }
        }

        private static void ConfirmDate(this MultiAutoLearningConfig config) {
            // A range ending today or later shows the min, max and max-plus-one-day dates, and any
            // answer other than OK goes to IfNotOkThenCancel.
            if (config.DateMax >= DateTime.Now.Date) {
                MsgBoxButtonsMixIn.IfNotOkThenCancel(
                    MsgBox.Show(
                        string.Format(
                            ResStr(3),
                            config.DateMin.ToYYYYMMDD(false),
                            config.DateMax.ToYYYYMMDD(false),
                            (config.DateMax + 1.Day()).ToYYYYMMDD(false)),
                        Program.Name,
                        MsgBoxButtons.OKCancel,
                        MessageBoxIcon.Exclamation));
            }
        }

        /// <summary>
        /// Messages are looked up by number under the "MultiAutoLearningConfig" section.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("MultiAutoLearningConfig", no);
    }
}
