// Stand-in for the server's machining models and operation manuals, which the operation forecast and its model editor
// (part 047) read: each machine process's model steps (GetMcProcessModelInfos) from mc_process_models.csv, filtered by
// the machines, part number, process, main program and step order asked; a user's step time (UpdateMcProcessModel) and
// its reset (ResetProcessModelFixedTime) written back to the step's row. The operation manuals of a machine's
// processes (GetOperationManualInfosByMcId, GetOperationManual, AddOperationManual, DeleteOperationManuals) are the rows
// of operation_manuals.csv with their files in operation_manuals/.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcProcessModelInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcProcessModelInfosResponse")]
        List<McProcessModelInfo> GetMcProcessModelInfos(string loginKey, SearchMcProcessModelInfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateMcProcessModel", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateMcProcessModelResponse")]
        void UpdateMcProcessModel(string loginKey, List<McProcessModelInfo> newItems);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ResetProcessModelFixedTime", ReplyAction = MainServiceNs.Ns + "/IMainService/ResetProcessModelFixedTimeResponse")]
        void ResetProcessModelFixedTime(string loginKey, ResetProcessModelFixedTimeArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetOperationManualInfosByMcId", ReplyAction = MainServiceNs.Ns + "/IMainService/GetOperationManualInfosByMcIdResponse")]
        List<OperationManualInfo> GetOperationManualInfosByMcId(string loginKey, List<string> mcIds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetOperationManual", ReplyAction = MainServiceNs.Ns + "/IMainService/GetOperationManualResponse")]
        OperationManual GetOperationManual(string loginKey, string itemId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddOperationManual", ReplyAction = MainServiceNs.Ns + "/IMainService/AddOperationManualResponse")]
        void AddOperationManual(string loginKey, OperationManual item);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteOperationManuals", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteOperationManualsResponse")]
        void DeleteOperationManuals(string loginKey, List<string> itemIds);
    }

    public partial class MainService
    {
        const string ProcessModelsFile = "mc_process_models.csv", OperationManualsFile = "operation_manuals.csv";

        static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        // McId,ProcessGuid,PartsNum,ProcessName,MainPrgNo,ProcessStartDate,ExecOrder,IsPauseData,PauseFactor,Duration,
        // UseWorkingTime,WorkingTime,FixedDuration,Edited,PrgNo,BlockNo,ToolNo,GCodes (separated by ';')
        static McProcessModelInfo ToModelInfo(string[] r) => new McProcessModelInfo
        {
            McId = r[0], ProcessGuid = r[1], PartsNum = r[2], ProcessName = r[3], MainPrgNo = r[4],
            ProcessStartDate = DateTime.ParseExact(r[5], "yyyy/MM/dd HH:mm:ss", Inv), ExecOrder = int.Parse(r[6]),
            IsPauseData = bool.Parse(r[7]), PauseFactor = r[8], Duration = double.Parse(r[9], Inv), UseWorkingTime = bool.Parse(r[10]),
            WorkingTime = double.Parse(r[11], Inv), FixedDuration = double.Parse(r[12], Inv), Edited = bool.Parse(r[13]),
            PrgNo = r[14], BlockNo = int.Parse(r[15]), ToolNo = r[16], GCodeListStr = r[17].Replace(';', ','),
        };

        public List<McProcessModelInfo> GetMcProcessModelInfos(string loginKey, SearchMcProcessModelInfoArgs args)
        {
            Get(loginKey);
            bool Match(string want, string have) => string.IsNullOrEmpty(want) || string.Equals(want, have, StringComparison.OrdinalIgnoreCase);
            lock (ProcessModelsFile)
                return ToolLifeRows(ProcessModelsFile).Select(ToModelInfo)
                    .Where(x => (args.McIds ?? new List<string>()).Contains(x.McId) && Match(args.PartsNum, x.PartsNum) && Match(args.ProcessName, x.ProcessName)
                        && Match(args.MainPrgNo, x.MainPrgNo) && (args.ExecOrder <= 0 || x.ExecOrder == args.ExecOrder))
                    .ToList();
        }

        /// <summary>Sets the fixed time and the edited flag of each step's row (machine, model, order)</summary>
        void SetStepTimes(IEnumerable<McProcessModelInfo> steps, Func<McProcessModelInfo, (double fixedDuration, bool edited)> valueOf)
        {
            lock (ProcessModelsFile)
            {
                var path = Path.Combine(Store.Dir, ProcessModelsFile);
                var lines = File.ReadAllLines(path);
                foreach (var step in steps)
                {
                    for (var i = 0; i < lines.Length; i++)
                    {
                        var c = lines[i].Split(',');
                        if (lines[i].StartsWith("#") || c.Length < 18 || c[0] != step.McId || c[1] != step.ProcessGuid || c[6] != step.ExecOrder.ToString(Inv)) continue;
                        var (fixedDuration, edited) = valueOf(step);
                        c[12] = fixedDuration.ToString(Inv);
                        c[13] = edited.ToString();
                        lines[i] = string.Join(",", c);
                    }
                }
                File.WriteAllLines(path, lines);
            }
        }

        public void UpdateMcProcessModel(string loginKey, List<McProcessModelInfo> newItems)
        {
            Get(loginKey);
            SetStepTimes(newItems ?? new List<McProcessModelInfo>(), x => (x.FixedDuration, x.Edited));
        }

        public void ResetProcessModelFixedTime(string loginKey, ResetProcessModelFixedTimeArgs args)
        {
            Get(loginKey);
            if (args?.TargetModel != null) SetStepTimes(new[] { args.TargetModel }, _ => (-1, false));
        }

        // Id,McId,PartsNum,ProcessName,MainPrgNo,FileName,Length
        List<OperationManualInfo> ReadManuals() => ToolLifeRows(OperationManualsFile).Select(r => new OperationManualInfo
        {
            Id = r[0], McId = r[1], PartsNum = r[2], ProcessName = r[3], MainPrgNo = r[4], FileName = r[5], Length = long.Parse(r[6]),
        }).ToList();

        string ManualPath(string id) => Path.Combine(Store.Dir, "operation_manuals", id);

        public List<OperationManualInfo> GetOperationManualInfosByMcId(string loginKey, List<string> mcIds)
        {
            Get(loginKey);
            lock (OperationManualsFile)
                return ReadManuals().Where(x => (mcIds ?? new List<string>()).Contains(x.McId)).ToList();
        }

        public OperationManual GetOperationManual(string loginKey, string itemId)
        {
            Get(loginKey);
            lock (OperationManualsFile)
            {
                var info = ReadManuals().FirstOrDefault(x => x.Id == itemId);
                return info == null ? new OperationManual() : new OperationManual { OperationManualInfo = info, Bytes = File.ReadAllBytes(ManualPath(info.Id)) };
            }
        }

        public void AddOperationManual(string loginKey, OperationManual item)
        {
            Get(loginKey);
            var info = item.OperationManualInfo;
            info.Id = Guid.NewGuid().ToString("N");
            lock (OperationManualsFile)
            {
                Directory.CreateDirectory(Path.GetDirectoryName(ManualPath(info.Id)));
                File.WriteAllBytes(ManualPath(info.Id), item.Bytes ?? new byte[0]);
                File.AppendAllLines(Path.Combine(Store.Dir, OperationManualsFile), new[]
                {
                    string.Join(",", info.Id, info.McId, info.PartsNum, info.ProcessName, info.MainPrgNo, info.FileName.Replace(",", "_"), (item.Bytes ?? new byte[0]).Length),
                });
            }
        }

        public void DeleteOperationManuals(string loginKey, List<string> itemIds)
        {
            Get(loginKey);
            lock (OperationManualsFile)
            {
                var path = Path.Combine(Store.Dir, OperationManualsFile);
                File.WriteAllLines(path, File.ReadAllLines(path).Where(x => x.StartsWith("#") || !(itemIds ?? new List<string>()).Contains(x.Split(',')[0])));
                foreach (var id in itemIds ?? new List<string>()) File.Delete(ManualPath(id));
            }
        }
    }
}
