using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Configs
{
    /// <summary>The time chart's bands (settings section TimeChart, key Band): periods of the day shaded in the chart</summary>
    public class TimeChartBandConfig : ConfigBase
    {
        public List<TimeChartBandItemConfig> Items { get; } = new List<TimeChartBandItemConfig>();

        protected override bool ReadInner(IniBase ini)
        {
            var count = ini.GetValue("Count", 0);
            var items = new List<TimeChartBandItemConfig>();
            for (int i = 0; i < count; i++)
            {
                var item = new TimeChartBandItemConfig();
                if (item.ReadChild(ini, $"Item{i}") == false)
                {
                    return false;
                }
                items.Add(item);
            }
            Items.Clear();
            Items.AddRange(items);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("Count", Items.Count);
            return Items.Select((x, i) => x.WriteChild(ini, all, $"Item{i}")).ToList().All(x => x);
        }
    }

    /// <summary>One band: shown or not, from and to (time of day) and its colour</summary>
    public class TimeChartBandItemConfig : ConfigBase
    {
        public bool Use { get; set; } = true;
        public TimeSpan StartTime { get; set; }
        public TimeSpan EndTime { get; set; }
        public Color Color { get; set; } = Color.LightSkyBlue;

        protected override bool ReadInner(IniBase ini)
        {
            Use = ini.GetValue(nameof(Use), true);
            StartTime = TimeSpan.FromMinutes(ini.GetValue(nameof(StartTime), 0));
            EndTime = TimeSpan.FromMinutes(ini.GetValue(nameof(EndTime), 0));
            Color = Color.FromArgb(ini.GetValue(nameof(Color), Color.LightSkyBlue.ToArgb()));
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue(nameof(Use), Use);
            ini.SetValue(nameof(StartTime), (int)StartTime.TotalMinutes);
            ini.SetValue(nameof(EndTime), (int)EndTime.TotalMinutes);
            ini.SetValue(nameof(Color), Color.ToArgb());
            return true;
        }
    }
}
