/*
 * Loads tool consulting records from the viewer service and narrows them by the criteria in
 * ConsultingSearchConfig. RefreshConsultingInfos must run before GetFilterdItems, or filtering
 * works on an empty list. Each criterion has an Enable flag and applies only when that flag is
 * set. Filters combine as AND. The machine list is fetched once and then reused.
 * ConsultingSearchConfig saves the criteria to ini through an IniFlow that pairs each property
 * with a default.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ViewerPluginBase;
using GalleVio.Enums;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ToolConsultingPlugin
{
    class ConsultingSearchSeq
    {
        public ConsultingSearchConfig Config { get; set; } = new ConsultingSearchConfig();
        List<ToolConsultingInfo> AllInfos { get; set; } = new List<ToolConsultingInfo>();
        List<MachineInfo> AllMcs { get; set; } = new List<MachineInfo>();
        public List<MachineInfo> SelectedMcInfos { get; private set; } = new List<MachineInfo>();

        public bool IsMaker => Program.Viewer.Service.UserLocationInfo.AccountAttributeType.IsMaker();

        #region Infos更新

        public void RefreshConsultingInfos()
        {
            try
            {
                // Replaces the whole cache, sorted by UpdateDate.
                AllInfos = Program.Viewer.Service.GetToolConsultingInfos().OrderBy(true, x => x.UpdateDate).ToList();
            }
            catch (Exception ex)
            {
                // On failure the cache is emptied rather than left stale, so later filtering
                // returns nothing until a refresh succeeds.
                AllInfos = new List<ToolConsultingInfo>();
                Program.ShowErrMsgBox(ex, MsgBoxButtons.OK);
            }
        }

        #endregion

        #region Mcs

        private List<MachineInfo> GetMcList()
        {
            Skin.ExceptionMsg(() =>
            {
                // The machine list is fetched only while the cache is empty. If a fetch returns no
                // machines, the next call tries again.
                if (AllMcs.Any()) return;
                AllMcs = Program.Viewer.GetMachineInfos(IsMaker).ToList();
            });

            // Returns a copy, so callers cannot change the cache.
            return AllMcs.ToList();
        }

        public void McSelect(IWin32Window owner)
        {
            var res = GetMcList().SelectItems(owner, SelectedMcInfos);
            // If the dialog returns nothing, the previous selection is kept. The dialog therefore
            // cannot clear the selection.
            if (res.Count <= 0) return;
            SelectedMcInfos = res;
        }

        #endregion

        public void ClearCondition()
        {
            // Resets only the criteria. Cached infos, cached machines and SelectedMcInfos are left
            // as they are.
            Config.Clear();
        }

        public List<ToolConsultingInfo> GetFilterdItems()
        {
            // Works on a copy so AllInfos is never changed. Example: with records on machines A, B
            // and C and Mcs = {A, C}, the machine filter leaves the A and C records, and the state
            // filter then narrows those further.
            var res = AllInfos.ToList();
            if (Config.McEnable)
            {
                // Machine IDs must match exactly. With McEnable set and Mcs empty, no record
                // passes.
                res = res.Where(x => Config.Mcs.Contains(x.Mc.McId)).ToList();
            }
            if(Config.StateEnable)
            {
                res = res.Where(x => Config.States.Contains(x.State)).ToList();
            }
            if(Config.ClientCompanyEnable)
            {
                // The client company is taken from the record's machine, not from its Client.
                res = res.Where(x => x.Mc.Company.NearlyContains(Config.ClientCompanyName)).ToList();
            }
            if (Config.ClientUserNameEnable)
            {
                res = res.Where(x => x.Client.UserName.NearlyContains(Config.ClientUserName)).ToList();
            }
            if (Config.MakerCompanyNameEnable)
            {
                res = res.Where(x => x.Maker.Company.NearlyContains(Config.MakerCompanyName)).ToList();
            }
            if (Config.MakerUserNameEnable)
            {
                res = res.Where(x => x.Maker.UserName.NearlyContains(Config.MakerUserName)).ToList();
            }

            return res;
        }
    }

    class ConsultingSearchConfig : ConfigBase
    {
        /// <summary>
        /// Machine IDs, compared against each record's Mc.McId.
        /// </summary>
        public List<string> Mcs { get; set; } = new List<string>();
        public List<ToolConsultingState> States { get; set; } = new List<ToolConsultingState>();
        public bool McEnable { get; set; }
        public bool StateEnable { get; set; }
        public bool ClientCompanyEnable { get; set; }
        public string ClientCompanyName { get; set; } = "";
        public bool ClientUserNameEnable { get; set; }
        public string ClientUserName { get; set; } = "";
        public bool MakerCompanyNameEnable { get; set; }
        public string MakerCompanyName { get; set; } = "";
        public bool MakerUserNameEnable { get; set; }
        public string MakerUserName { get; set; } = "";

        #region Config Flow

        IniFlow<ConsultingSearchConfig> Flow
        {
            get
            {
                // A new flow is built on each access. Each Add pairs a property with the default
                // given beside it.
                var res = new IniFlow<ConsultingSearchConfig>(this);
                res.Add(x => x.McEnable, false);
                res.Add(x => x.Mcs, new List<string>());
                res.Add(x => x.StateEnable, false);
                res.Add(x => x.States, new List<ToolConsultingState>());
                res.Add(x => x.ClientCompanyEnable, false);
                res.Add(x => x.ClientCompanyName, "");
                res.Add(x => x.ClientUserNameEnable, false);
                res.Add(x => x.ClientUserName, "");
                res.Add(x => x.MakerCompanyNameEnable, false);
                res.Add(x => x.MakerCompanyName, "");
                res.Add(x => x.MakerUserNameEnable, false);
                res.Add(x => x.MakerUserName, "");
                return res;
            }
        }
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        #endregion
    }
}
