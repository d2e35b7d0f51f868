using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Configs
{
    /// <summary>The menu's favourite apps (settings section FavoriteAppConfig)</summary>
    public class FavoriteAppConfig : ConfigBase
    {
        /// <summary>The menu ids of the favourite apps, in order</summary>
        public List<string> MenuIds { get; set; } = new List<string>();
        /// <summary>The plug-ins' default favourites have been taken in once</summary>
        public bool Initialized { get; set; }

        private IniFlow<FavoriteAppConfig> Flow
        {
            get
            {
                var ret = new IniFlow<FavoriteAppConfig>(this);
                ret.Add(x => x.MenuIds, new List<string>());
                ret.Add(x => x.Initialized, false);
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>The cutting condition DB search (settings section CuttingCondition, key Serch): rows shown at most</summary>
    public class SearchConfig : ConfigBase
    {
        public int MaxDisplayRowNum { get; set; } = 1000;

        public Range<int> MaxDisplayRowNumRange => new Range<int>(1, 10000);

        private IniFlow<SearchConfig> Flow
        {
            get
            {
                var ret = new IniFlow<SearchConfig>(this);
                ret.Add(x => x.MaxDisplayRowNum, 1000);
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
            MaxDisplayRowNum = MaxDisplayRowNumRange.ValidateValue(MaxDisplayRowNum);
        }
    }

    // The settings of screens that are not in the build yet (cutting condition columns, time study, cut
    // result FFT graph, high-sampling graph): the
    // settings file keeps their sections; their values come with those screens.

    /// <summary>Settings of a screen not in the build yet, read and written as an empty section</summary>
    public abstract class ScreenConfigBase : ConfigBase
    {
        protected override bool ReadInner(IniBase ini) => true;
        protected override bool WriteInner(IniBase ini, bool all) => true;
    }

    public class TimeStudyConfig : ScreenConfigBase { }
    public class CuttingConditionColumnConfig : ScreenConfigBase { }
    /// <summary>The cut result graph's trends (their display settings), which the viewer's graphs and the plug-ins' draw (ViewerForPlugin.ConfigGraphItem)</summary>
    public class CutResultGraphLoadConfig : ConfigBase
    {
        public List<KMLib.ShareConfigs.CutResultGraphDisplayItemConfig> ConfigItems { get; } = new List<KMLib.ShareConfigs.CutResultGraphDisplayItemConfig>();

        IniFlow<CutResultGraphLoadConfig> Flow
        {
            get
            {
                var f = new IniFlow<CutResultGraphLoadConfig>(this);
                f.AddConfigList(ConfigItems, nameof(ConfigItems));
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public class CutResultGraphFftConfig : ScreenConfigBase { }
    public class HighSamplingGraphConfig : ScreenConfigBase { }
}
