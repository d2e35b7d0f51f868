/*
 * Holds the settings of the potential-transition view and saves or loads them through an ini file.
 * ReadInner and WriteInner first run the base class and stop there if it fails, then apply the
 * Flow mapping. Flow is built anew on every access, so its defaults are computed at that moment.
 * The drill-down key is read and written field by field under its own sub-key.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMVL;

namespace EvlaTix.PotentialTransitionPlugin
{
    public class PotentialTransitionConfig : DataShareConfigBase
    {
        /// <summary>
        /// Given to the base class as DefaultPluginGuid.
        /// </summary>
        public const string GUID = "6923BB3E-303B-4859-AC57-598C10F56543";

        public DateTime SpanStart { get; set; }
        public DateTime SpanEnd { get; set; }

        public TransitionGroupType GroupType { get; set; }
        public List<string> McIds { get; set; } = new List<string>();
        
        public GraphValueType ValueType { get; set; }
        public PotentialValueType DrillDownPotentialFilter { get; set; }
        public DataGrpKey DrillDownKey { get; set; }

        protected override TargetFormType DefaultTargetType => TargetFormType.PotentialTransition;
        protected override string DefaultPluginGuid => GUID;

        /// <summary>
        /// The file name prefix is resource string 1 of this class, so it follows the resource
        /// language.
        /// </summary>
        public override string FileNameHeader => ResStr(1);

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini))
                return false;

            // Flow is read only after the base settings have loaded; a base failure returns false
            // and leaves these properties untouched.
            return Flow.Read(ini);
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
                return false;

            return Flow.Write(ini, all);
        }

        /// <summary>
        /// Each get creates a new IniFlow bound to this instance, so defaults such as the current
        /// date are taken when Read or Write is called.
        /// </summary>
        private IniFlow<PotentialTransitionConfig> Flow
        {
            get
            {
                var ret = new IniFlow<PotentialTransitionConfig>(this);

                // If the key is missing, SpanStart becomes the date one year before now, with the
                // time dropped.
                ret.Add(x => x.SpanStart, 1.Year().Ago().Date, false);
                // SpanEnd defaults to the same day of the previous month, with the time dropped.
                ret.Add(x => x.SpanEnd, DateTime.Now.Date.AddMonths(-1), false);

                ret.Add(x => x.GroupType, TransitionGroupType.Month);
                ret.Add(x => x.McIds, new List<string>());

                ret.Add(x => x.ValueType, GraphValueType.Sum);
                ret.Add(x => x.DrillDownPotentialFilter, PotentialValueType.None);

                // On read, DrillDownKey is replaced by a new object built from the values under
                // the "DrillDownKey" sub-key; each missing text field becomes an empty string and
                // a missing PotentialType becomes None.
                ret.AddRead(() =>
                {
                    ret.Ini.DoActionWithSubKey("DrillDownKey", () =>
                    {
                        DrillDownKey = new DataGrpKey
                        {
                            Country = ret.Ini.GetValue<string>(nameof(DataGrpKey.Country), ""),
                            Company = ret.Ini.GetValue<string>(nameof(DataGrpKey.Company), ""),
                            Factory = ret.Ini.GetValue<string>(nameof(DataGrpKey.Factory), ""),
                            Building = ret.Ini.GetValue<string>(nameof(DataGrpKey.Building), ""),
                            LineName = ret.Ini.GetValue<string>(nameof(DataGrpKey.LineName), ""),
                            Name = ret.Ini.GetValue(nameof(DataGrpKey.Name), ""),
                            PartsNum = ret.Ini.GetValue(nameof(DataGrpKey.PartsNum), ""),
                            ProcessName = ret.Ini.GetValue(nameof(DataGrpKey.ProcessName), ""),
                            MainProgramName = ret.Ini.GetValue(nameof(DataGrpKey.MainProgramName), ""),

                            PotentialType = ret.Ini.GetValue(nameof(DataGrpKey.PotentialType), PotentialValueType.None),
                        };
                    });
                });

                // On write, the same ten fields go under the same sub-key names the read step
                // uses, so any field added to one step must be added to the other to survive a
                // round trip.
                ret.AddWrite(() =>
                {
                    ret.Ini.DoActionWithSubKey("DrillDownKey", () =>
                    {
                        ret.Ini.SetValue(nameof(DataGrpKey.Country), DrillDownKey.Country);
                        ret.Ini.SetValue(nameof(DataGrpKey.Company), DrillDownKey.Company);
                        ret.Ini.SetValue(nameof(DataGrpKey.Factory), DrillDownKey.Factory);
                        ret.Ini.SetValue(nameof(DataGrpKey.Building), DrillDownKey.Building);
                        ret.Ini.SetValue(nameof(DataGrpKey.LineName), DrillDownKey.LineName);
                        ret.Ini.SetValue(nameof(DataGrpKey.Name), DrillDownKey.Name);
                        ret.Ini.SetValue(nameof(DataGrpKey.PartsNum), DrillDownKey.PartsNum);
                        ret.Ini.SetValue(nameof(DataGrpKey.ProcessName), DrillDownKey.ProcessName);
                        ret.Ini.SetValue(nameof(DataGrpKey.MainProgramName), DrillDownKey.MainProgramName);

                        ret.Ini.SetValue(nameof(DataGrpKey.PotentialType), DrillDownKey.PotentialType);
                    });
                });

                return ret;
            }
        }
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(PotentialTransitionConfig), no);
    }
}
