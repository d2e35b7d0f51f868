using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.SensingToolPlugin
{
    /// <summary>
    /// The list of MainForm: the sensing-tool settings of the machines chosen in Config, newest first per
    /// machine, and the text that details the selected one.
    /// </summary>
    internal class MenuSeq
    {
        readonly Lazy<List<MachineInfo>> MachineInfos = new Lazy<List<MachineInfo>>(() => Program.Viewer.GetMachineInfos(false).ToList());

        public event EventHandler Changed = (e, v) => { };

        public List<SensingToolSetting> Settings { get; private set; } = new List<SensingToolSetting>();

        Config Config => ViewerPlugin.Config;

        public void Init()
        {
            // Machines that are no longer reported are dropped from the choice
            if (Config.McIds.Any())
            {
                var mcs = MachineInfos.Value;
                Config.McIds = Config.McIds.Where(x => mcs.Any(y => y.McId == x)).ToList();
            }
            Refresh();
        }

        public void Term()
        {
        }

        public List<MachineInfo> GetMachineInfos() => MachineInfos.Value.ToList();

        public List<MachineInfo> GetMachineInfos(List<string> mcIds) => MachineInfos.Value.Where(x => mcIds.Contains(x.McId)).ToList();

        public void Refresh()
        {
            Settings = Config.McIds.Any()
                ? Program.Viewer.Service.SearchSensingToolSettings(new SearchSensingToolSettingArgs(Config.McIds.ToList()))
                    .OrderBy(x => x.EquipmentName).ThenByDescending(x => x.UpdateTime).ToList()
                : new List<SensingToolSetting>();
            Changed.Invoke(this);
        }

        /// <summary>The setting's process, tool and the program blocks it measures; "" for none</summary>
        public string CreateDetailString(SensingToolSetting item)
        {
            if (item == null) return "";
            var detail = item.Detail;
            var s = new List<string>
            {
                "*****",
                ResStr(1).FormatStr(detail.Name),
                ResStr(2).FormatStr(item.EquipmentName),
                ResStr(3).FormatStr(detail.ProcessStartTime.ToYYYYMMDD_HHMMSS()),
                ResStr(4).FormatStr(item.ToolNoStr),
                "*****",
            };
            foreach (var (prgDet, pathNo) in detail.ProgramDetails.AndIndex())
            {
                s.Add(ResStr(5).FormatStr(pathNo + 1));
                s.AddRange(prgDet.VerifiedPrgRowNoSet.Select(x => ResStr(6).FormatStr(x.Key, x.Value.JoinStr(", "))));
            }
            return s.JoinStr("\n");
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MenuSeq), no);
    }
}
