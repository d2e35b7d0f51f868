using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC;
using Ralvero.Valvario.KMC.Plugin;
using GalleVio;
using EvlaTix.KMLib.Plugin;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// The machine list of the login user, filled from the server by Refresh.
    /// </summary>
    public interface IMachineInfos : IList<MachineInfo>
    {
        /// <summary>True while Refresh shows progress (set by the caller)</summary>
        bool ProgressEnabled { get; set; }
        void Refresh(bool myCompanyOnly);
        /// <summary>Refresh(myCompanyOnly) that, when isRefresh, also refreshes the machines' strokes</summary>
        void Refresh(bool myCompanyOnly = false, bool isRefresh = false);
        void Refresh(bool myCompanyOnly, bool forToolMaker, bool enableOnly, bool strokesRefresh, bool addDataDisclosureToMaker);
        /// <summary>The machines of the login user's own company</summary>
        List<MachineInfo> MyCompanyMcs();
        /// <summary>The machines whose ids are given, in the list's order; unknown ids are skipped</summary>
        List<MachineInfo> GetItemsFromId(IEnumerable<string> mcIds);
        // SelectItems/SelectItemsAndSuccess/SelectItem (machine picker dialogs) come with the UI kit
        // (EvlaTix.KMLib.Controls/Forms) as extension methods.
    }

    public class MachineInfos : List<MachineInfo>, IMachineInfos
    {
        public bool ProgressEnabled { get; set; }

        /// <summary>The server client; null takes the viewer's (PluginHost.Service)</summary>
        public IWebService Service { get; set; }

        public MachineInfos()
        {
        }

        public MachineInfos(IEnumerable<MachineInfo> items) : base(items)
        {
        }

        public void Refresh(bool myCompanyOnly) => Refresh(myCompanyOnly, false, true, false, false);
        public void Refresh(bool myCompanyOnly = false, bool isRefresh = false) => Refresh(myCompanyOnly, false, true, isRefresh, false);

        /// <summary>
        /// Replaces the list with the server's machines, sorted. forToolMaker asks for the tool
        /// maker's list; myCompanyOnly leaves out other companies' machines. IsMyCompany is set from
        /// the login user's company.
        /// </summary>
        public void Refresh(bool myCompanyOnly, bool forToolMaker, bool enableOnly, bool strokesRefresh, bool addDataDisclosureToMaker)
        {
            var service = Service ?? PluginHost.Service;
            // (IWebService does not declare the tool maker's list nor the user's company: the client class does)
            var client = service as WebService;
            var keys = forToolMaker
                ? client.GetMcInfosForToolMaker()
                : service.GetMcInfos(myCompanyOnly, enableOnly, strokesRefresh, addDataDisclosureToMaker);
            var mcs = keys.ToMachineInfos();
            var myCompany = client?.UserCompany;
            foreach (var mc in mcs)
            {
                mc.IsMyCompany = myCompany == null || mc.Company == myCompany;
            }
            mcs.Sort(MachineInfo.CompareMachineInfo);
            Clear();
            AddRange(mcs);
        }

        public List<MachineInfo> MyCompanyMcs() => this.Where(x => x.IsMyCompany).ToList();

        public List<MachineInfo> GetItemsFromId(IEnumerable<string> mcIds)
            => (mcIds ?? Enumerable.Empty<string>()).Select(id => this.FirstOrDefault(x => x.McId == id)).Where(x => x != null).ToList();
    }

    public static partial class MachineInfoMixIn
    {
        public static MachineInfo ToMachineInfo(this MachineInfoKey key) => MachineInfo.FromInfoKey(key);

        /// <summary>The machine's display string (company to name, separated by separator), as MachineInfo's</summary>
        public static string ToDisplayString(this MachineInfoKey key, string separator = " ") => key == null ? "" : key.ToMachineInfo().McStr(separator);

        public static List<MachineInfo> ToMachineInfos(this IEnumerable<MachineInfoKey> keys)
            => (keys ?? Enumerable.Empty<MachineInfoKey>()).Select(MachineInfo.FromInfoKey).ToList();
    }
}
