/*
 * Persists the event-hub settings section: an enabled flag, an account flag and a list of machine
 * ids, read from and written to an ini. Enabled is stored as read, but Validate recomputes it from
 * the owning Config's major type and discards the stored value.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KMLib;
using GalleVio;

namespace EvlaTix.KML.Configs
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class EventHubConfig : ConfigBase
    {
        /// <summary>
        /// Used only by Validate. It may be null, which makes Validate turn Enabled off.
        /// </summary>
        private Config Config { get; }

        public bool Enabled { get; set; }
        public bool AccountEnabled { get; set; }
        /// <summary>
        /// Reports AccountEnabled, not Enabled. ToList copies the ids, so later edits to McIdList
        /// do not reach an info already created.
        /// </summary>
        public EventHubInfo CreateEventHubInfo()
        {
            return new EventHubInfo
            {
                EventHubEnabled = AccountEnabled,
                TargetMcIds = McIdList.ToList()
            };
        }
        public List<string> McIdList { get; set; } = new List<string>();

        #region Constructors

        public EventHubConfig(Config config)
        {
            Config = config;
        }
        #endregion
        #region Methods

        protected override bool ReadInner(IniBase ini)
        {
            // Enabled is stored under the key "Enabled2", not under its property name. Read and
            // write must keep the same key.
            Enabled = ini.GetValue<bool>("Enabled2", false);
            AccountEnabled = ini.GetValue<bool>(nameof(AccountEnabled), false);
            McIdList = ini.GetValue(nameof(McIdList), new List<string>());
            return true;
        }

        public override void Validate()
        {
            // Overwrites any value read from the ini. For example, a file with Enabled2=true still
            // ends up false when Config is null.
            Enabled = Config != null && Config.MajorType.FoaSupport();
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("Enabled2", Enabled);
            ini.SetValue(nameof(AccountEnabled), AccountEnabled);
            ini.SetValue(nameof(McIdList), McIdList);
            return true;
        }
        #endregion
    }
}
