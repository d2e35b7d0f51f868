// Stand-in for the server's data disclosure to makers (Get/SetDataDisclosuresTo{Machine,Tool}Maker): the makers of
// data_disclosures.csv listed for the session user's company and kind of maker, each with whether the company shares
// its data with it; a maker has an account when users.csv holds a user of its company. A set replaces the company's
// rows of that kind. The tool makers' "share with none" switch (Get/SetToolMakerDisclosureAllOff) is the company's
// AdminInfo.ToolMakerDisclosureAllOff in admins.xml.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetDataDisclosuresToMachineMaker", ReplyAction = MainServiceNs.Ns + "/IMainService/GetDataDisclosuresToMachineMakerResponse")]
        DataDisclosureInfosToMaker GetDataDisclosuresToMachineMaker(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetDataDisclosuresToToolMaker", ReplyAction = MainServiceNs.Ns + "/IMainService/GetDataDisclosuresToToolMakerResponse")]
        DataDisclosureInfosToMaker GetDataDisclosuresToToolMaker(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetDataDisclosuresToMachineMaker", ReplyAction = MainServiceNs.Ns + "/IMainService/SetDataDisclosuresToMachineMakerResponse")]
        void SetDataDisclosuresToMachineMaker(string loginKey, DataDisclosureInfosToMaker infos);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetDataDisclosuresToToolMaker", ReplyAction = MainServiceNs.Ns + "/IMainService/SetDataDisclosuresToToolMakerResponse")]
        void SetDataDisclosuresToToolMaker(string loginKey, DataDisclosureInfosToMaker infos);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolMakerDisclosureAllOff", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolMakerDisclosureAllOffResponse")]
        bool GetToolMakerDisclosureAllOff(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetToolMakerDisclosureAllOff", ReplyAction = MainServiceNs.Ns + "/IMainService/SetToolMakerDisclosureAllOffResponse")]
        void SetToolMakerDisclosureAllOff(string loginKey, bool value);
    }

    public partial class MainService
    {
        const string DisclosuresHeader = "# Company,MakerKind(Machine|Tool),MakerNameJp,MakerNameEn,IsDisclosure";

        string DisclosuresPath => Path.Combine(Store.Dir, "data_disclosures.csv");

        public DataDisclosureInfosToMaker GetDataDisclosuresToMachineMaker(string loginKey) => ReadDisclosures(loginKey, "Machine");
        public DataDisclosureInfosToMaker GetDataDisclosuresToToolMaker(string loginKey) => ReadDisclosures(loginKey, "Tool");
        public void SetDataDisclosuresToMachineMaker(string loginKey, DataDisclosureInfosToMaker infos) => WriteDisclosures(loginKey, "Machine", infos);
        public void SetDataDisclosuresToToolMaker(string loginKey, DataDisclosureInfosToMaker infos) => WriteDisclosures(loginKey, "Tool", infos);

        DataDisclosureInfosToMaker ReadDisclosures(string loginKey, string kind)
        {
            var company = Get(loginKey).User.Company;
            lock (AdminLock)
            {
                return new DataDisclosureInfosToMaker
                {
                    Items = CsvRows(DisclosuresPath).Where(r => r[0] == company && r[1] == kind).Select(r => new DataDisclosureInfoToMaker
                    {
                        MakerName = new MakerNameText { Jp = r[2], En = r[3] },
                        IsDisclosure = bool.Parse(r[4]),
                        MakerAccountExists = Store.Users.Any(u => u.Company == r[2] || u.Company == r[3]),
                    }).ToList(),
                };
            }
        }

        void WriteDisclosures(string loginKey, string kind, DataDisclosureInfosToMaker infos)
        {
            var company = Get(loginKey).User.Company;
            lock (AdminLock)
            {
                var others = CsvRows(DisclosuresPath).Where(r => !(r[0] == company && r[1] == kind)).Select(r => string.Join(",", r));
                var sent = infos.Items.Select(x => string.Join(",", company, kind, x.MakerName.Jp, x.MakerName.En, x.IsDisclosure.ToString().ToLowerInvariant()));
                File.WriteAllLines(DisclosuresPath, new[] { DisclosuresHeader }.Concat(others).Concat(sent));
            }
        }

        public bool GetToolMakerDisclosureAllOff(string loginKey)
        {
            var company = Get(loginKey).User.Company;
            lock (AdminLock)
                return ReadAdmins().FirstOrDefault(x => x.CompanyName == company)?.ToolMakerDisclosureAllOff ?? false;
        }

        public void SetToolMakerDisclosureAllOff(string loginKey, bool value)
        {
            var u = Get(loginKey).User;
            lock (AdminLock)
            {
                var admins = ReadAdmins();
                var admin = admins.FirstOrDefault(x => x.CompanyName == u.Company);
                if (admin == null)
                    admins.Add(admin = new AdminInfo { OperationUser = u.Id, CompanyName = u.Company, CountryName = u.Country, LengthUnitType = u.LengthUnit });
                admin.ToolMakerDisclosureAllOff = value;
                using (var stream = File.Create(AdminsPath))
                    new DataContractSerializer(typeof(List<AdminInfo>)).WriteObject(stream, admins);
            }
        }
    }
}
