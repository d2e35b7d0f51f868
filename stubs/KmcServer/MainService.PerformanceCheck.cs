// Stand-in for the server's performance check (StartPerformanceCheck): with empty arguments the client's address,
// the user's country and id and this server's version; a turnaround check times a search of the process records
// (DWH), a read of machines.csv and users.csv (DB) and a read of every file of the data folder (BLOB), a failing
// read giving an error; a network check answers at once; the logs sent are appended to performance_checks.log.
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Channels;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/StartPerformanceCheck", ReplyAction = MainServiceNs.Ns + "/IMainService/StartPerformanceCheckResponse")]
        StartPerformanceCheckResult StartPerformanceCheck(string loginKey, StartPerformanceCheckArgs args);
    }

    public partial class MainService
    {
        public StartPerformanceCheckResult StartPerformanceCheck(string loginKey, StartPerformanceCheckArgs args)
        {
            var s = Get(loginKey);
            var ret = new StartPerformanceCheckResult();
            if (args.Logs.Any())
            {
                lock (Store)
                    File.AppendAllLines(Path.Combine(Store.Dir, "performance_checks.log"), new[] { $"{DateTime.UtcNow:s} {s.User.Id}" }.Concat(args.Logs));
            }
            else if (args.TurnaroundCheck)
            {
                var all = Stopwatch.StartNew();
                var mcIds = Visible(s.User, false).Select(x => x.McId).ToList();
                Time(ret, "DWH", ret.DwhTimes, () => { lock (Store.Records) Store.Records.Count(x => mcIds.Contains(x.McId)); });
                Time(ret, "DB", ret.DbTimes, () => { File.ReadAllLines(Path.Combine(Store.Dir, "machines.csv")); File.ReadAllLines(Path.Combine(Store.Dir, "users.csv")); });
                Time(ret, "BLOB", ret.BlobTimes, () => { foreach (var f in Directory.GetFiles(Store.Dir)) File.ReadAllBytes(f); });
                ret.HasTimeout = all.Elapsed > TimeSpan.FromMinutes(1);
            }
            else if (!args.NetworkCheck)
            {
                var remote = OperationContext.Current != null && OperationContext.Current.IncomingMessageProperties.TryGetValue(RemoteEndpointMessageProperty.Name, out var p)
                    ? (p as RemoteEndpointMessageProperty)?.Address : null;
                ret.ClientIpAddress = remote ?? s.Args?.IpAddress ?? "";
                ret.Country = s.User.Country;
                ret.PersonalName = s.User.Id;
                ret.ServerVersion = typeof(MainService).Assembly.GetName().Version.ToString();
            }
            return ret;
        }

        static void Time(StartPerformanceCheckResult ret, string name, System.Collections.Generic.List<TimeSpan> times, Action work)
        {
            var sw = Stopwatch.StartNew();
            try { work(); }
            catch (Exception ex) { ret.Errs.Add(name + ": " + ex.Message); }
            times.Add(sw.Elapsed);
        }
    }
}
