using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Plugin;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLib.Work
{
    /// <summary>
    /// The high-speed sampling measurements made in a cut (the rows of the machine's day file whose cut begin is the
    /// cut's, see HighSamplingMeasInfo) and the settings they were measured under (the machine's settings on the
    /// server). Both are read on first use.
    /// </summary>
    public class HighSamplingMeasInfos
    {
        readonly Lazy<List<HighSamplingMeasInfo>> measInfos;
        readonly Lazy<List<HighSpeedSamplingSetting>> settings;

        public HighSamplingMeasInfos() : this(() => new List<HighSamplingMeasInfo>(), () => new List<HighSpeedSamplingSetting>())
        {
        }

        public HighSamplingMeasInfos(Func<List<HighSamplingMeasInfo>> readMeasInfos, Func<List<HighSpeedSamplingSetting>> readSettings)
        {
            measInfos = new Lazy<List<HighSamplingMeasInfo>>(readMeasInfos);
            settings = new Lazy<List<HighSpeedSamplingSetting>>(readSettings);
        }

        /// <summary>The cut's measurements of the machine and cut begin read from the cache</summary>
        internal static HighSamplingMeasInfos Read(FileCache cache, string mcId, DateTime cutBeginDate) => new HighSamplingMeasInfos(
            () => Operations.ReadHighSamplingMeasInfos(cache, mcId, cutBeginDate.Date).Where(x => x.CutBeginDate == cutBeginDate).ToList(),
            () => PluginHost.Service?.SearchHighSpeedSamplingSettings(new SearchHighSpeedSamplingSettingArgs(mcId)) ?? new List<HighSpeedSamplingSetting>());

        public List<HighSamplingMeasInfo> MeasInfos => measInfos.Value;

        /// <summary>The setting the measurement was made under; null where the machine has it no more</summary>
        public HighSpeedSamplingSetting GetSetting(HighSamplingMeasInfo info) => GetSetting(info.CondId);

        public HighSpeedSamplingSetting GetSetting(string settingId) => settings.Value.FirstOrDefault(x => x.Id == settingId);
    }

    public partial interface ICutResult
    {
        /// <summary>The high-speed sampling measurements made in the cut</summary>
        HighSamplingMeasInfos HighSamplingMeasInfos { get; }
    }

    public partial class CutResult
    {
        public HighSamplingMeasInfos HighSamplingMeasInfos { get; set; } = new HighSamplingMeasInfos();
    }
}
