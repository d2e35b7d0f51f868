/*
 * Holds the settings shared by the kaizen app plugin and persists its list of step history entries
 * to an INI store. ReadInner and WriteInner run the base class first and return false if it fails.
 * Only after that does the Flow property handle the "StepHistoryInfos" section. It writes a Count
 * key followed by one child per entry named by its index, and reads them back the same way.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.ShareConfigs;
using System.Collections.Generic;

namespace EvlaTix.KaizenApp.ShareConfig
{
    public partial class KaizenAppShareConfig : DataShareConfigBase
    {
        /// <summary>
        /// The constructor assigns this to PluginGuid, which ties each instance to this plugin.
        /// </summary>
        public static readonly string GUID = "7ef842ec-d919-4fcb-b791-8eb1b89d401a";

        public override string FileNameHeader => ResStr(1);

        public KaizenAppShareConfig()
        {
            TargetType = TargetFormType.KaizenApp;
            PluginGuid = GUID;
        }

        internal List<StepHistoryInfo> StepHistoryInfos { get; set; } = new List<StepHistoryInfo>();

        /// <summary>
        /// Built anew on each access, so the read and write actions always see the current
        /// StepHistoryInfos list.
        /// </summary>
        private IniFlow<KaizenAppShareConfig> Flow
        {
            get
            {
                var f = new IniFlow<KaizenAppShareConfig>(this);
                f.AddWrite(() =>
                    {
                        var s = f.Ini;
                        s.Section = "StepHistoryInfos";
                        var count = StepHistoryInfos.Count;
                        s.SetValue("Count", count);

                        for (var i = 0; i < count; ++i)
                        {
                            var info = StepHistoryInfos[i];
                            // Child names are the list indices, so three entries are stored as
                            // children "0", "1" and "2" and read back in that order.
                            var name = $"{i}";
                            info.WriteChild(s, true, name);
                        }
                    }
                );
                f.AddRead(() =>
                    {
                        var s = f.Ini;
                        s.Section = "StepHistoryInfos";
                        // A missing Count reads as 0 and leaves the list unchanged. Entries are
                        // appended to whatever the list already holds.
                        var count = s.GetValue("Count", 0);

                        for (var i = 0; i < count; ++i)
                        {
                            var info = new StepHistoryInfo();
                            var name = $"{i}";
                            info.ReadChild(s, name);
                            StepHistoryInfos.Add(info);
                        }
                    }
                );
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            if ((base.ReadInner(ini)).Not()) return false;

            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;

            return Flow.Write(ini, all);
        }
    }
}

namespace EvlaTix.KaizenApp.ShareConfig
{
    partial class KaizenAppShareConfig
    {
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(KaizenAppShareConfig), no);
        }
    }
}
