using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;

namespace EvlaTix.KMV.DataShareFuncs.ShareConfigs
{
    public class CutResultOverlayShareConfig : DataShareConfigBase
    {
        public bool Calculated { get; set; }
        public CutResultOverlayConfig Config { get; set; }
        public List<OverlayProcessEndConfig> ProcessEnds { get; set; }

        public CutResultOverlayShareConfig()
        {
            Config = new CutResultOverlayConfig();
            ProcessEnds = new List<OverlayProcessEndConfig>();
        }

        protected override bool ReadInner(IniBase ini)
        {
            // The base part is read first, in the same order WriteInner writes it.
            if (base.ReadInner(ini).Not()) return false;

            Calculated = ini.GetValue(nameof(Calculated), false);
            if (Config.ReadChild(ini, "OverlayConfig").Not())
                return false;

            
            // ProcessEndCount decides how many ProcessEnd{i} children are read; with 0 or a
            // missing key the list stays empty.
            var peCount = ini.GetValue("ProcessEndCount", 0);
            ProcessEnds.Clear();
            for (int i = 0; i < peCount; i++)
            {
                var config = new OverlayProcessEndConfig();
                // One bad child aborts the whole read, leaving ProcessEnds only partly filled.
                if (config.ReadChild(ini, $"ProcessEnd{i}").Not())
                    return false;
                ProcessEnds.Add(config);
            }

            return true;
        }

        public override void Validate()
        {
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;

            ini.SetValue(nameof(Calculated), Calculated);
            if (Config.WriteChild(ini, all, "OverlayConfig").Not())
                return false;
            ini.SetValue("ProcessEndCount", ProcessEnds.Count);
            for (int i = 0; i < ProcessEnds.Count; i++)
            {
                if (ProcessEnds[i].WriteChild(ini, all, $"ProcessEnd{i}").Not())
                    return false;
            }
            return true;
        }

    }

    public class OverlayProcessEndConfig : ConfigBase
    {
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }

        IniFlow<OverlayProcessEndConfig> Flow { get; }

        public OverlayProcessEndConfig()
        {
            Flow = new IniFlow<OverlayProcessEndConfig>(this);
            Flow.AddRead(() =>
            {
                // Dates are kept as raw tick counts; a missing key gives tick 0, which is
                // DateTime.MinValue.
                BeginDate = new DateTime(Flow.Ini.GetValue("BeginDate", 0L));
                EndDate = new DateTime(Flow.Ini.GetValue("EndDate", 0L));
            });

            Flow.AddWrite(() =>
            {
                Flow.Ini.SetValue("BeginDate", BeginDate.Ticks);
                Flow.Ini.SetValue("EndDate", EndDate.Ticks);
            });
        }

        protected override string DefaultFilePath => "";

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        public override void Validate()
        {
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
