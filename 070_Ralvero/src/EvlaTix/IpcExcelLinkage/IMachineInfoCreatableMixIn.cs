/*
 * Builds a MachineInfo from an IMachineInfoCreatable by copying its location and equipment fields,
 * with EquipmentType filling both McType and FocusType. EditUser comes from a list of machine keys
 * that is fetched behind a cancelable progress display and kept in a static Lazy for later calls.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMV;
using GalleVio;
using System;
using System.Linq;

namespace EvlaTix.IpcExcelLinkage
{
    static class IMachineInfoCreatableMixIn
    {
        static Lazy<System.Collections.Generic.List<MachineInfoKey>> McsLazy { get; set; }
        public static MachineInfo CreateMachineInfo(this IMachineInfoCreatable obj)
        {
            // If an earlier fetch threw, IsValueCreated stays false, so a new Lazy is built and
            // the next call retries. Once a list has loaded, every later call reuses it.
            if (McsLazy == null || !McsLazy.IsValueCreated) McsLazy = new Lazy<System.Collections.Generic.List<MachineInfoKey>>(() => Program.Service.CancelableProgress(ResStr(1), () => Program.Service.GetMcInfos(false, true, false, false)));
            var i = new MachineInfo
            {
                Country = obj.Country,
                Factory = obj.Factory,
                Building = obj.Building,
                Company = obj.Company,
                LineName = obj.LineName,
                Name = obj.EquipmentName,
                McType = obj.EquipmentType,
                McId = obj.McId,
                FocusType = obj.EquipmentType,
            };
            // The match is on McId alone. If nothing matches, EditUser keeps its default.
            var m = McsLazy.Value.FirstOrDefault(x => x.McId == obj.McId);
            if (m != null) i.EditUser = m.EditUser;
            return i;
        }
        static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(IMachineInfoCreatable), no);
        }
    }
}
