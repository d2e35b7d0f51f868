using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.CutResultOverlayPlugin
{
    /// <summary>
    /// The overlay's high-resolution sampling types: the machine's sampling settings (server's SearchHighSpeedSamplingSettings),
    /// the runs measured under the setting chosen (Operations.HighSamplingMeasInfos) and their recordings
    /// </summary>
    internal static class HighSamplingFuncs
    {
        /// <summary>Lets the user pick one of the target machine's high-speed sampling settings</summary>
        public static (bool, HighSpeedSamplingSetting) SelectHighSamplingConfig(CutResultOverlayConfig config)
        {
            if (config.TargetMc.McId.IsNullOrEmpty())
            {
                MsgBox.Show(ResStr(4));
                return (false, null);
            }
            var settings = new List<HighSpeedSamplingSetting>();
            Skin.Progress(ResStr(1), () => settings = Program.Viewer.Service.SearchHighSpeedSamplingSettings(new SearchHighSpeedSamplingSettingArgs(config.TargetMc.McId)));
            if (settings.Count == 0)
            {
                MsgBox.Show(ResStr(2));
                return (false, null);
            }
            var frm = new KmSelectForm<HighSpeedSamplingSetting> { Text = ResStr(3) };
            frm.SetItems(settings, x => x.SettingName);
            if (frm.ShowDialogAndDispose().Equals(DialogResult.OK).Not())
            {
                return (false, null);
            }
            return (true, frm.SelectedValue);
        }

        /// <summary>The machines that have a high-speed sampling setting</summary>
        public static List<MachineInfo> FilterMcInfos(List<MachineInfo> mcs)
        {
            var settings = Program.Viewer.Service.SearchHighSpeedSamplingSettings(new SearchHighSpeedSamplingSettingArgs(mcs.Select(x => x.McId).ToList()));
            return mcs.Where(x => settings.Any(s => s.McId == x.McId)).ToList();
        }

        /// <summary>The target process becomes that of the chosen setting (part, process and main program) among those found; none where it is not found</summary>
        public static void SetTargetProcess(CutResultOverlayConfig config, List<PipeProcessInfo> processes)
        {
            var s = config.SelectedHighSpeedSampling;
            var process = processes.FirstOrDefault(x => x.PartsNum == s.WorkPartsNo && x.ProcessName == s.ProcessName && x.PrgName.TrimStart('O') == s.MainPrgNo.TrimStart('O'));
            config.TargetProcess = process == null ? new PipeProcessInfo() : new PipeProcessInfo(process);
        }

        /// <summary>Reads the run's recording of the chosen setting's measurement; false where the run has none</summary>
        public static bool ReadHighSamplingData(CutResultFileReader reader, CutResult res, CutResultOverlayConfig config)
        {
            var ope = new Operations();
            ope.Read(config.TargetMc, new List<DateTime> { res.BeginDate });
            var measInfo = ope.HighSamplingMeasInfos.FirstOrDefault(x => x.CondId == config.SelectedHighSpeedSampling.Id && x.CutBeginDate.NearlyEquals(res.BeginDate, 1.Sec()));
            return measInfo != null && reader.ReadHighSamplingData(res, measInfo);
        }

        /// <summary>The recorded samples of the trend and their times</summary>
        public static (List<float>, List<DateTime>) GetValidValues(PathResult path, CutResult res, CutResultTrendInfo info)
        {
            var hs = path.HighSamplingResult;
            return (hs.GetTrends(info) ?? new List<float>(), hs.GetDates(hs.Info.TrendInterval));
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(HighSamplingFuncs), no);
    }
}
