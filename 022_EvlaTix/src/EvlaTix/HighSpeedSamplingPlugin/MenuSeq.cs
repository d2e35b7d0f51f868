using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using EvlaTix.ViewerPluginBase;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.HighSpeedSamplingPlugin.Menu
{
    /// <summary>
    /// The list of MainForm: the high-speed sampling settings of the machines chosen in Config, newest first per
    /// machine.
    /// </summary>
    internal class MenuSeq
    {
        public event EventHandler Changed = (e, v) => { };

        public List<HighSpeedSamplingSetting> Settings { get; private set; } = new List<HighSpeedSamplingSetting>();

        Config Config => ViewerPlugin.Config;

        public void Init()
        {
            // Machines that are no longer offered are dropped from the choice
            var mcs = Services.Service.GetMachineInfos();
            Config.McIds = Config.McIds.Where(x => mcs.Any(y => y.McId == x)).ToList();
            Refresh();
        }

        public void Refresh()
        {
            Settings = Config.McIds.Any()
                ? Program.Viewer.Service.SearchHighSpeedSamplingSettings(new SearchHighSpeedSamplingSettingArgs(Config.McIds.ToList()))
                    .OrderBy(x => x.EquipmentName).ThenByDescending(x => x.UpdateTime).ToList()
                : new List<HighSpeedSamplingSetting>();
            Changed.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// The other enabled settings among dbSettings that measure a block the current one measures too (two
        /// measurings of the same block clash); with the current one off, none clash
        /// </summary>
        internal static (bool isOk, List<HighSpeedSamplingSetting> tags) CheckOtherMeasSetting(HighSpeedSamplingSetting current, List<HighSpeedSamplingSetting> dbSettings)
        {
            if (!current.IsEnabled) return (true, new List<HighSpeedSamplingSetting>());
            var tags = dbSettings.Where(x => x.IsEnabled && x.Id != current.Id
                && x.Detail.ProgramDetails.Any(p => current.Detail.ProgramDetails.Any(p.HasSameBlockNo))).ToList();
            return (!tags.Any(), tags);
        }
    }
}
