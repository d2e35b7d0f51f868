using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// The wizard's search of learning data: its machine, its process (picked from the machine's processes in the period) and
    /// the process ends of that process in the period, with their checks.
    /// </summary>
    internal static class SearchConfigMixIn
    {
        /// <summary>The machine chosen (an empty one, whose id is not valid, while none is)</summary>
        public static MachineInfo GetMc(this SearchConfig config, LearningSeq seq) =>
            seq.Mcs.FirstOrDefault(x => x.McId == config.McId) ?? new MachineInfo();

        public static string ProcessText(this SearchConfig config) =>
            config.ProcessInfo.IsDefault ? "" : config.ProcessInfo.ToStr();

        /// <summary>A machine must be chosen among the wizard's machines</summary>
        public static void ValidateMcId(this SearchConfig config, LearningSeq seq)
        {
            if (config.GetMc(seq).ValidMcId.Not()) { Program.ThrowException(ResStr(1)); }
        }

        /// <summary>A process must be chosen</summary>
        public static void ValidateProcess(this SearchConfig config)
        {
            if (config.ProcessInfo.IsDefault) { Program.ThrowException(ResStr(2)); }
        }

        /// <summary>Keeps the period in order (the later date last)</summary>
        public static void Validate(this SearchConfig config, LearningSeq seq)
        {
            config.Validate();
            if (config.DateMax < config.DateMin) { (config.DateMin, config.DateMax) = (config.DateMax, config.DateMin); }
        }

        /// <summary>The machine, and for the cut results the process and at least one process end, must be chosen</summary>
        public static void ValidateAll(this SearchConfig config, LearningSeq seq)
        {
            config.Validate(seq);
            if (!config.SrcDataType.IsCutResult()) { return; }
            config.ValidateMcId(seq);
            config.ValidateProcess();
            if (config.ProcessEndDateKeys.IsNullOrEmpty()) { Program.ThrowException(ResStr(3)); }
        }

        static ProcessEndSearchCondition NewCondition(SearchConfig config) => new ProcessEndSearchCondition
        {
            McIdFilterEnabled = true,
            SelectedMcIdList = List.New(config.McId),
            FromDate = config.DateMin,
            ToDate = config.DateMax.AddDays(1),
        };

        /// <summary>Lets the user pick one of the machine's processes in the period; false when none was picked</summary>
        public static bool SelectProcessInfo(this SearchConfig config, IWin32Window owner, LearningSeq seq)
        {
            config.ValidateMcId(seq);
            var processes = Program.Viewer.Service.SearchDwhProcessList(NewCondition(config));
            var form = new KmSelectForm<PipeProcessInfo>();
            form.SetItems(processes, x => x.ToStr());
            form.SelectedValue = processes.FirstOrDefault(x => x.ProcessKey == config.ProcessInfo.ProcessKey);
            form.ShowDialogAndDispose(owner);
            if (form.DialogResult.IsCancel() || form.SelectedValue == null) { return false; }

            config.ProcessInfo = form.SelectedValue.CloneAndCast<PipeProcessInfo>();
            return true;
        }

        /// <summary>The process ends of the chosen process on the machine in the period</summary>
        public static List<ProcessEnd> SearchProcessEnds(this SearchConfig config, LearningSeq seq)
        {
            config.ValidateMcId(seq);
            return Program.Viewer.Service.SearchDwhProcessEnd(NewCondition(config), config.ProcessInfo);
        }

        /// <summary>The chosen process ends' starts and ends (whole seconds)</summary>
        public static (HashSet<DateTime>, HashSet<DateTime>) ProcessEndDateKeysToDates(this SearchConfig config)
        {
            var begins = new HashSet<DateTime>();
            var ends = new HashSet<DateTime>();
            foreach (var dates in config.ProcessEndDateKeys.Select(x => x.Split('-')).Where(x => x.Length == 2))
            {
                if (DateTime.TryParseExact(dates[0], "yyyyMMddHHmmssfff", CultureInfo.InvariantCulture, DateTimeStyles.None, out var begin)) { begins.Add(begin.WithoutMsec()); }
                if (DateTime.TryParseExact(dates[1], "yyyyMMddHHmmssfff", CultureInfo.InvariantCulture, DateTimeStyles.None, out var end)) { ends.Add(end.WithoutMsec()); }
            }
            return (begins, ends);
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get("SearchConfigMixIn", no);
    }
}
