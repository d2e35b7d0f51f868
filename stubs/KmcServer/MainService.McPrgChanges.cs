// Stand-in for the server's program change history (SearchDwhMcPrgChangeHistory), which the NC/Job program change
// history (part 050) searches. A change is found the way the logger reports one: a cut whose program text differs
// from the same program's text in the machine's previous cut. The cuts are the recorded cut results
// (files/CutResults/<mcId>/<yyyyMMdd>/<yyyyMMdd_HHmmss>/, General.ini and Prg/<path>_<program>.txt); each change's
// file lists, per changed program, the rows deleted from the program before and the rows added in the program after
// (a line diff by the longest common subsequence).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using EvlaTix.KMLib.McPrgChangeFuncs;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using Ralvero.Common.Data;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhMcPrgChangeHistory", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhMcPrgChangeHistoryResponse")]
        SearchDwhMcPrgChangeResult SearchDwhMcPrgChangeHistory(string loginKey, SearchDwhMcPrgChangeArgs args);
    }

    public partial class MainService
    {
        public SearchDwhMcPrgChangeResult SearchDwhMcPrgChangeHistory(string loginKey, SearchDwhMcPrgChangeArgs args)
        {
            var result = new SearchDwhMcPrgChangeResult();
            var mcIds = args.McIds ?? new List<string>();
            foreach (var mc in Visible(Get(loginKey).User, false).Where(x => mcIds.Contains(x.McId)))
            {
                var root = Path.Combine(Store.Dir, "files", "CutResults", mc.McId);
                var cuts = Directory.Exists(root) ? Directory.GetDirectories(root).SelectMany(Directory.GetDirectories).OrderBy(Path.GetFileName).ToList() : new List<string>();
                foreach (var (before, after) in cuts.Zip(cuts.Skip(1), (b, a) => (b, a)))
                {
                    var info = ReadCutGeneral(after);
                    if (info == null || info.ProcessStartDate.Date < args.SearchFromDate.Date || info.ProcessStartDate.Date > args.SearchToDate.Date
                        || !PrgChangeFilter(args.WorkPartsNoFilterEnabled, args.SelectedWorkPartsNoList, info.PartsNo)
                        || !PrgChangeFilter(args.WorkPartsNameFilterEnabled, args.SelectedWorkPartsNameList, info.PartsName)
                        || !PrgChangeFilter(args.ProcessNameFilterEnabled, args.SelectedProcessNameList, info.ProcessName)
                        || !PrgChangeFilter(args.MainProgramFilterEnabled, args.SelectedMainProgramList, info.MainPrgName))
                        continue;
                    foreach (var path in Enumerable.Range(0, info.PathNo))
                    {
                        var data = new McPrgChangeData { PathNo = path };
                        foreach (var file in PrgFiles(after, path))
                        {
                            var old = Path.Combine(before, "Prg", Path.GetFileName(file));
                            if (File.Exists(old))
                                AddPrgChange(data, Path.GetFileNameWithoutExtension(file).Substring($"{path}_".Length), File.ReadAllLines(old), File.ReadAllLines(file));
                        }
                        if (!data.Infos.Any())
                            continue;
                        var change = NameBasedConverter.Clone<NcProgramChangeInfo>(info);
                        (change.Id, change.McId, change.PathNo) = ($"{mc.McId}_{Path.GetFileName(after)}_{path}", mc.McId, path + 1);
                        change.ChangePrgListStr = string.Join(",", data.Infos.Select(x => x.Name));
                        FillMachine(change, mc);
                        result.SearchData.Add(change);
                        result.FileDataList.Add(new KeyValuePair<string, byte[]>(change.Id, data.ToConfigBytes()));
                    }
                }
            }
            return result;
        }

        static bool PrgChangeFilter(bool enabled, List<string> values, string value) => !enabled || (values ?? new List<string>()).Contains(value);

        static IEnumerable<string> PrgFiles(string cut, int path) =>
            Directory.Exists(Path.Combine(cut, "Prg")) ? Directory.GetFiles(Path.Combine(cut, "Prg"), $"{path}_*.txt") : new string[0];

        /// <summary>The cut's process from its General.ini (PathNo: its path count); null when it has none</summary>
        static NcProgramChangeInfo ReadCutGeneral(string cut)
        {
            var file = Path.Combine(cut, "General.ini");
            if (!File.Exists(file))
                return null;
            using (var ini = new IniOnMemory(file))
            {
                ini.Section = "General";
                var begin = ini.GetValue("BeginDate", default(DateTime));
                return new NcProgramChangeInfo
                {
                    ProcessStartDate = begin, ProcessEndDate = ini.GetValue("EndDate", begin), MainPrgName = ini.GetValue("MainPrgName", ""),
                    PartsNo = ini.GetValue("PartCode", ""), PartsName = ini.GetValue("PartName", ""), ProcessName = ini.GetValue("ProcessName", ""),
                    PathNo = ini.GetValue("PathCount", 1),
                };
            }
        }

        /// <summary>Adds the program's change when its rows differ: the rows not in the longest common subsequence of the two</summary>
        static void AddPrgChange(McPrgChangeData data, string name, string[] before, string[] after)
        {
            var lcs = new int[before.Length + 1, after.Length + 1];
            for (var b = before.Length - 1; b >= 0; b--)
                for (var a = after.Length - 1; a >= 0; a--)
                    lcs[b, a] = before[b] == after[a] ? lcs[b + 1, a + 1] + 1 : Math.Max(lcs[b + 1, a], lcs[b, a + 1]);
            var child = new McPrgChangeDataChild { Name = name };
            int i = 0, j = 0;
            while (i < before.Length || j < after.Length)
            {
                if (i < before.Length && j < after.Length && before[i] == after[j])
                    (i, j) = (i + 1, j + 1);
                else if (j < after.Length && (i == before.Length || lcs[i, j + 1] >= lcs[i + 1, j]))
                    child.AftAddRows.Add(new McPrgChangeDataRow { RowNo = j, Row = after[j++], ChangeType = ProgramChangeType.Add });
                else
                    child.BefDeleteRows.Add(new McPrgChangeDataRow { RowNo = i, Row = before[i++], ChangeType = ProgramChangeType.Delet });
            }
            if (child.AftAddRows.Any() || child.BefDeleteRows.Any())
                data.Infos.Add(child);
        }
    }
}
