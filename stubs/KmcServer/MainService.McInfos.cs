// Stand-in for the server's welder information (UpdateWelderInfos): each welder's power supply, wire, gas, protruding
// length, torch and serial number, kept in welders.csv (read into the machines at start) and rewritten with what an
// update sends for the session user's machines; and the minutes each machine has been in its current state
// (GetCurrentElapsedTimes, from the states of mc_states.csv), for the operation tiles.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateWelderInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateWelderInfosResponse")]
        void UpdateWelderInfos(string loginKey, List<MachineInfoKey> mcInfos);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetCurrentElapsedTimes", ReplyAction = MainServiceNs.Ns + "/IMainService/GetCurrentElapsedTimesResponse")]
        Dictionary<string, int> GetCurrentElapsedTimes(string loginKey, List<string> mcIds);
    }

    public partial class MainService
    {
        internal const string WeldersFile = "welders.csv";

        /// <summary>A welders.csv row (McId,WeldingPowerSupply,WireName,WireDiameter,WireType,Gas,ProtrudingLength,TorchName,WelderSerialNo) into the machine</summary>
        internal static void SetWelder(MachineInfoKey m, string[] r)
        {
            m.WeldingPowerSupply = r[1];
            m.WireName = r[2];
            m.WireDiameter = r[3];
            m.WireType = r[4];
            m.Gas = r[5];
            m.ProtrudingLength = r[6];
            m.TorchName = r[7];
            m.WelderSerialNo = r[8];
        }

        public void UpdateWelderInfos(string loginKey, List<MachineInfoKey> mcInfos)
        {
            var mcs = Visible(Get(loginKey).User, true).ToList();
            lock (WeldersFile)
            {
                foreach (var info in mcInfos ?? new List<MachineInfoKey>())
                    mcs.Where(x => x.McId == info.McId).ToList().ForEach(m => SetWelder(m, WelderRow(info)));
                var path = Path.Combine(Store.Dir, WeldersFile);
                var header = File.Exists(path) ? File.ReadAllLines(path).TakeWhile(x => x.StartsWith("#")).ToList() : new List<string>();
                File.WriteAllLines(path, header.Concat(Store.Machines.Where(x => x.MajorType.IsWelderGroup()).Select(x => string.Join(",", WelderRow(x)))));
            }
        }

        public Dictionary<string, int> GetCurrentElapsedTimes(string loginKey, List<string> mcIds) =>
            GetMcStateDetailList(loginKey, mcIds ?? new List<string>()).GroupBy(x => x.McId).ToDictionary(x => x.Key, x => (int)x.First().ElapsedMinutesCurrentOperation);

        static string[] WelderRow(MachineInfoKey x) => new[] { x.McId, x.WeldingPowerSupply, x.WireName, x.WireDiameter, x.WireType, x.Gas, x.ProtrudingLength, x.TorchName, x.WelderSerialNo }
            .Select(v => (v ?? "").Replace(",", " ")).ToArray();
    }
}
