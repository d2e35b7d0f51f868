// Stand-in for the server's schedule registration (UpdateMachinerySchedule): the machines' schedules that a viewer
// imports from its scheduler's CSV files are added to machinery_schedules.csv, with the order number and the
// registering user, where SearchMachinerySchedule (MainService.ToolLife.cs) finds them.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateMachinerySchedule", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateMachineryScheduleResponse")]
        void UpdateMachinerySchedule(string loginKey, UpdateMachineryScheduleArgs args);
    }

    public partial class MainService
    {
        const string MachinerySchedulesFile = "machinery_schedules.csv";

        public void UpdateMachinerySchedule(string loginKey, UpdateMachineryScheduleArgs args)
        {
            var user = Get(loginKey).User;
            string Utc(DateTime x) => x.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture);
            lock (MachinerySchedulesFile)
                File.AppendAllLines(Path.Combine(Store.Dir, MachinerySchedulesFile), args.Data.Select(x => string.Join(",",
                    Guid.NewGuid().ToString("N"), x.McId, Utc(x.StartDate), Utc(x.EndDate), x.ProcessName, x.PartsNum, x.Order, user.Id)));
        }
    }
}
