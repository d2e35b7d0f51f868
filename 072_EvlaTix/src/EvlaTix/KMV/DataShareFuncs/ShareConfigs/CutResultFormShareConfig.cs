/*
 * Holds the state shared for the load-equalize view and saves it to, or loads it from, an INI file
 * through the DataShareConfigBase read and write hooks. ReadInner and WriteInner walk the same
 * layout in the same order. Scalar keys go in a General section, then the LoadEqConfig child. Next
 * come count-prefixed lists of condition configs and graph display items, and last one Tab_i
 * section per tab holding a SpanCount and its PrgSpan children. A key added to one method needs a
 * matching step in the other, because reading finds list entries only through the counts that were
 * written.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;

namespace EvlaTix.KMV.DataShareFuncs.ShareConfigs
{
    internal class LoadEqualizeShareConfig : KMLib.ShareConfigs.DataShareConfigBase, IShareCutResultInfo
    {
        public bool Calculated { get;set; }
        public KMV.LoadEqualizeFuncs.LoadEqualizeConfig LoadEqConfig { get; set; }
        public List<LoadEqualizeConditionsConfig> LoadEqConfitionConfigs { get; set; }
        public List<CutResultGraphDisplayItem> GraphDisplayItems { get; set; }
        public DateTime BeginDate { get; set; }

        public string McId { get; set; }
        public int PathIndex { get; set; }
        public List<List<KMLib.Mc.PrgSpan>> TabPrgSpans { get; set; }

        /// <summary>
        /// The lists are created before Clear() runs, so every collection exists from construction
        /// on; ReadInner clears and refills these same lists rather than replacing them.
        /// </summary>
        public LoadEqualizeShareConfig()
        {
            LoadEqConfig = new LoadEqualizeFuncs.LoadEqualizeConfig();
            LoadEqConfitionConfigs = new List<LoadEqualizeConditionsConfig>();
            GraphDisplayItems = new List<CutResultGraphDisplayItem>();
            TabPrgSpans = new List<List<KMLib.Mc.PrgSpan>>();

            Clear();
        }

        /// <summary>
        /// Returns false as soon as the base read or any condition or graph-item child fails,
        /// leaving the lists partly filled. For example, with LoadEqConfitionCount = 3 and child 1
        /// failing, LoadEqConfitionConfigs holds only item 0. A missing count key reads as 0 and
        /// gives an empty list.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;

            ini.Section = "General";
            Calculated = ini.GetValue(nameof(Calculated), false);
            McId = ini.GetValue(nameof(McId), "");
            BeginDate = ini.GetValue(nameof(BeginDate), default(DateTime));
            PathIndex = ini.GetValue(nameof(PathIndex), 0);

            LoadEqConfig.ReadChild(ini, "LoadEqConfig");

            var leConfitionConfigsCount = ini.GetValue("LoadEqConfitionCount", 0);
            LoadEqConfitionConfigs.Clear();
            for (int i = 0; i < leConfitionConfigsCount; i++)
            {
                var config = new LoadEqualizeConditionsConfig();
                if (config.ReadChild(ini, $"LoadEqualizeConditions_{i}").Not())
                    return false;
                LoadEqConfitionConfigs.Add(config);
            }

            var gdicount = ini.GetValue("GraphDisplayItemsCount", 0);
            GraphDisplayItems.Clear();
            for (int i = 0; i < gdicount; i++)
            {
                var config = new CutResultGraphDisplayItem();
                if (config.ReadChild(ini, $"CutResultGraphDisplayItem_{i}").Not())
                    return false;
                GraphDisplayItems.Add(config);
            }

            var tabCount = ini.GetValue("TabCount", 0);
            TabPrgSpans.Clear();
            // Each tab sets its own section before reading SpanCount, and span child names restart
            // at TabPrgSpan_0 for every tab. For example, TabCount = 2 with SpanCount 3 under
            // Tab_0 gives TabPrgSpans[0] three spans.
            for (int i = 0; i < tabCount; i++)
            {
                ini.Section = $"Tab_{i}";
                TabPrgSpans.Add(new List<KMLib.Mc.PrgSpan>());
                var spanCount = ini.GetValue("SpanCount", 0);
                for (int j = 0; j < spanCount; j++)
                {
                    var config = new KMLib.Mc.PrgSpan();
                    config.ReadChild(ini, $"TabPrgSpan_{j}");
                    TabPrgSpans[i].Add(config);
                }
            }

            return true;
        }

        public override void Validate()
        {
        }

        /// <summary>
        /// Each count is written before its items so ReadInner knows how many indexed children to
        /// load; a failing condition or graph-item child stops the write and returns false.
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;

            ini.Section = "General";
            ini.SetValue(nameof(Calculated), Calculated);
            ini.SetValue(nameof(McId), McId);
            ini.SetValue(nameof(BeginDate), BeginDate, true);
            ini.SetValue(nameof(PathIndex), PathIndex);

            LoadEqConfig.WriteChild(ini, all, "LoadEqConfig");

            ini.SetValue("LoadEqConfitionCount", LoadEqConfitionConfigs.Count);
            for (int i = 0; i < LoadEqConfitionConfigs.Count; i++)
            {
                if (LoadEqConfitionConfigs[i].WriteChild(ini, all, $"LoadEqualizeConditions_{i}").Not())
                    return false;
            }

            ini.SetValue("GraphDisplayItemsCount", GraphDisplayItems.Count);
            for (int i = 0; i < GraphDisplayItems.Count; i++)
            {
                if (GraphDisplayItems[i].WriteChild(ini, all, $"CutResultGraphDisplayItem_{i}").Not())
                    return false;
            }

            ini.SetValue("TabCount", TabPrgSpans.Count);
            for (int i = 0; i < TabPrgSpans.Count; i++)
            {
                ini.Section = $"Tab_{i}";
                ini.SetValue("SpanCount", TabPrgSpans[i].Count);
                for (int j = 0; j < TabPrgSpans[i].Count; j++)
                {
                    TabPrgSpans[i][j].WriteChild(ini, all, $"TabPrgSpan_{j}");
                }
            }

            return true;
        }
    }

    class MultiLoadEqualizeShareConfig
    {
    }
}
