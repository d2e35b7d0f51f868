// Stand-in data of the factory data server: users, approved PCs, machines and process records read from the plain
// files of a data folder at start; records the client writes are appended to process_records.csv.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.Enums;

namespace KmcServer
{
    public class User
    {
        public string Id;
        public string Password;
        public string Company;
        public string Country;
        public LengthUnitType LengthUnit;
        public bool IsMaster;
    }

    public class DataStore
    {
        public DataStore(string dir)
        {
            Dir = dir;
            Users = Rows("users.csv").Select(r => new User
            {
                Id = r[0],
                Password = r[1],
                Company = r[2],
                Country = r[3],
                LengthUnit = (LengthUnitType)Enum.Parse(typeof(LengthUnitType), r[4], true),
                IsMaster = bool.Parse(r[5]),
            }).ToList();
            Pcs = Rows("pcs.csv").ToDictionary(r => r[0], r => r[2]);
            Machines = Rows("machines.csv").Select(r => new MachineInfoKey
            {
                McId = r[0],
                Name = r[1],
                Country = r[2],
                Company = r[3],
                Factory = r[4],
                Building = r[5],
                LineName = r[6],
                MajorType = (MachineMajorType)Enum.Parse(typeof(MachineMajorType), r[7], true),
                McType = r[8],
                IsDisable = bool.Parse(r[9]),
                RunningPcName = r.Length > 10 ? r[10] : "",
                OperationWriteTimeUtc = r.Length > 11 && r[11] != "" ? DateTime.Parse(r[11], CultureInfo.InvariantCulture) : default,
                RatedLoad = r.Length > 12 ? r[12] : "",
                EditUser = r.Length > 13 ? r[13] : "",
                FocusType = r.Length > 14 ? r[14] : "",
                FanucCustomMacroEnabled = r.Length > 15 && bool.Parse(r[15]),
                CncTypeForFanuc = r.Length > 16 && r[16] != "" ? (EvlaTix.KMLib.CncType)Enum.Parse(typeof(EvlaTix.KMLib.CncType), r[16], true) : default,
            }).ToList();
            // Machines with a remote camera (remote_cameras.csv: McId,Name of each camera)
            foreach (var r in Rows("remote_cameras.csv"))
                Machines.Where(m => m.McId == r[0]).ToList().ForEach(m => m.IsRemoteCameraEnabled = true);
            // Each machine's processing capacity in hours a day (process_capacities.csv: McId,ProcessCapacity)
            foreach (var r in Rows("process_capacities.csv"))
                Machines.Where(m => m.McId == r[0]).ToList().ForEach(m => m.ProcessCapacity = double.Parse(r[1], CultureInfo.InvariantCulture));
            // The macro variables each machine's logger functions use (using_macros.csv: McId,MacroNo,IsWrite,Feature)
            var macros = Rows("using_macros.csv").ToList();
            Machines.ForEach(m => m.UsingMacroInfo.Items = macros.Where(r => r[0] == m.McId).Select(r => new UsingMacroInfoItem
            {
                MacroNo = int.Parse(r[1], CultureInfo.InvariantCulture),
                IsWrite = bool.Parse(r[2]),
                Feature = (UsingMacroFeatureType)Enum.Parse(typeof(UsingMacroFeatureType), r[3], true),
            }).ToList());
            // Each welder's information (welders.csv, rewritten by UpdateWelderInfos: see MainService.McInfos.cs)
            foreach (var r in Rows(MainService.WeldersFile))
                Machines.Where(m => m.McId == r[0]).ToList().ForEach(m => MainService.SetWelder(m, r));
            DisabledMenus = Rows("disabled_menus.csv").Select(r => new KeyValuePair<string, string>(r[0], r[1])).ToList();
            Records = Rows("process_records.csv").Select(ParseRecord).ToList();
            Settings = File.ReadAllLines(Path.Combine(dir, "settings.ini"))
                .Where(x => x.Contains("=") && !x.TrimStart().StartsWith(";"))
                .ToDictionary(x => x.Substring(0, x.IndexOf('=')).Trim(), x => x.Substring(x.IndexOf('=') + 1).Trim());
        }

        public string Dir { get; }
        public List<User> Users { get; }
        /// <summary>Approved PC key → the user its anonymous login runs as.</summary>
        public Dictionary<string, string> Pcs { get; }
        public List<MachineInfoKey> Machines { get; }
        public List<ProcessRecord> Records { get; }
        /// <summary>Company → a viewer menu id disabled for its users</summary>
        public List<KeyValuePair<string, string>> DisabledMenus { get; }
        public Dictionary<string, string> Settings { get; }

        public string Setting(string key) => Settings.TryGetValue(key, out var v) ? v : "";
        public List<string> SettingList(string key) => Setting(key).Split(',').Select(x => x.Trim()).Where(x => x.Length > 0).ToList();

        public void AddRecords(IEnumerable<ProcessRecord> records)
        {
            lock (Records)
            {
                foreach (var x in records)
                {
                    Records.Add(x);
                    File.AppendAllText(Path.Combine(Dir, "process_records.csv"), string.Join(",", new[]
                    {
                        x.McId, x.StartDate.ToString("s"), x.EndDate.ToString("s"), x.ProcessName, x.DataName,
                        x.DataValue.ToString(CultureInfo.InvariantCulture), x.WorkId, x.WorkPartsNo, x.WorkPartsName, x.MainPrgNo,
                    }) + Environment.NewLine);
                }
            }
        }

        static ProcessRecord ParseRecord(string[] r) => new ProcessRecord
        {
            McId = r[0],
            StartDate = DateTime.Parse(r[1], CultureInfo.InvariantCulture),
            EndDate = DateTime.Parse(r[2], CultureInfo.InvariantCulture),
            ProcessName = r[3],
            DataName = r[4],
            DataValue = double.Parse(r[5], CultureInfo.InvariantCulture),
            WorkId = r[6],
            WorkPartsNo = r[7],
            WorkPartsName = r[8],
            MainPrgNo = r[9],
        };

        IEnumerable<string[]> Rows(string file)
        {
            var path = Path.Combine(Dir, file);
            if (!File.Exists(path))
                return Enumerable.Empty<string[]>();
            return File.ReadAllLines(path)
                .Where(x => x.Trim().Length > 0 && !x.TrimStart().StartsWith("#"))
                .Select(x => x.Split(',').Select(c => c.Trim()).ToArray())
                .ToList();
        }
    }
}
