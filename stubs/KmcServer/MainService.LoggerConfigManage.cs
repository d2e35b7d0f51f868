// Stand-in for the server's logger initialisation operations: the edge devices registered for loggers
// (logger_devices.csv, looked up by device id), the machine kinds the server supports (supported_major_types.csv),
// the machine makers (machine_makers.csv) and machine types (mc_types.csv), the registration of a new machine
// (AddMc2: appended to machines.csv) and the address of the logger settings page (logger_config.html of the data
// folder, served by WebPages; the page's language and arguments follow the address).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetLoggerConfigUrlBase", ReplyAction = MainServiceNs.Ns + "/IMainService/GetLoggerConfigUrlBaseResponse")]
        List<string> GetLoggerConfigUrlBase(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetLoggerEdgeDeviceWithLogin", ReplyAction = MainServiceNs.Ns + "/IMainService/GetLoggerEdgeDeviceWithLoginResponse")]
        LoggerDeviceManagementInfo GetLoggerEdgeDeviceWithLogin(string loginKey, string deviceId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetSupportMachineMajorTypes", ReplyAction = MainServiceNs.Ns + "/IMainService/GetSupportMachineMajorTypesResponse")]
        List<MachineMajorType> GetSupportMachineMajorTypes(string loginKey, List<MachineMajorType> machineMajorTypeMixIn);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMachineMakerList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMachineMakerListResponse")]
        List<MachineMaker> GetMachineMakerList(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcTypeInfoList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcTypeInfoListResponse")]
        List<McTypeInfo> GetMcTypeInfoList(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddMc2", ReplyAction = MainServiceNs.Ns + "/IMainService/AddMc2Response")]
        void AddMc2(string loginKey, MachineInfoKey mc);
    }

    public partial class MainService
    {
        public const string LoggerConfigPage = "logger_config.html";

        public List<string> GetLoggerConfigUrlBase(string loginKey)
        {
            Get(loginKey);
            return new List<string> { Address + WebPages.PagesPath + LoggerConfigPage + "?lang=" };
        }

        public LoggerDeviceManagementInfo GetLoggerEdgeDeviceWithLogin(string loginKey, string deviceId)
        {
            Get(loginKey);
            return DataRows("logger_devices.csv").Where(r => string.Equals(r[0], deviceId, StringComparison.OrdinalIgnoreCase))
                .Select(r => new LoggerDeviceManagementInfo
                {
                    DeviceId = r[0],
                    PcName = r[1],
                    MajorType = (MachineMajorType)Enum.Parse(typeof(MachineMajorType), r[2], true),
                    MajorTypeSelectable = bool.Parse(r[3]),
                    LoggerManagerUse = bool.Parse(r[4]),
                }).FirstOrDefault();
        }

        public List<MachineMajorType> GetSupportMachineMajorTypes(string loginKey, List<MachineMajorType> machineMajorTypeMixIn)
        {
            Get(loginKey);
            var supported = DataRows("supported_major_types.csv").Select(r => (MachineMajorType)Enum.Parse(typeof(MachineMajorType), r[0], true)).ToList();
            return (machineMajorTypeMixIn ?? new List<MachineMajorType>()).Where(supported.Contains).ToList();
        }

        public List<MachineMaker> GetMachineMakerList(string loginKey)
        {
            Get(loginKey);
            return DataRows("machine_makers.csv").Select(r => new MachineMaker
            {
                MakerCode = r[0],
                Names = new MakerNameText { Jp = r[1], En = r[2] },
                Country = (CountryType)Enum.Parse(typeof(CountryType), r[3], true),
                IsOther = bool.Parse(r[4]),
            }).ToList();
        }

        public List<McTypeInfo> GetMcTypeInfoList(string loginKey)
        {
            Get(loginKey);
            return DataRows("mc_types.csv").Select(r => new McTypeInfo(int.Parse(r[0], CultureInfo.InvariantCulture), r[1])
            {
                MachineMajorTypes = r[2].Split('|').Select(x => (MachineMajorType)Enum.Parse(typeof(MachineMajorType), x, true)).ToList(),
            }).ToList();
        }

        /// <summary>Registers the machine for the user's company (a machine of another company, or one already registered, is a fault)</summary>
        public void AddMc2(string loginKey, MachineInfoKey mc)
        {
            var user = Get(loginKey).User;
            if (mc == null || mc.Company != user.Company || string.IsNullOrEmpty(mc.McId) || Store.Machines.Any(x => x.McId == mc.McId))
                throw new FaultException("The machine cannot be registered.");
            mc.EditUser = user.Id;
            lock (Store.Machines)
            {
                Store.Machines.Add(mc);
                File.AppendAllText(Path.Combine(Store.Dir, "machines.csv"), string.Join(",", new[]
                {
                    mc.McId, mc.Name, mc.Country, mc.Company, mc.Factory, mc.Building, mc.LineName, mc.MajorType.ToString(), mc.McType,
                    mc.IsDisable.ToString(), "", "", mc.RatedLoad, mc.EditUser,
                }.Select(x => (x ?? "").Replace(",", " "))) + Environment.NewLine);
            }
        }
    }
}
