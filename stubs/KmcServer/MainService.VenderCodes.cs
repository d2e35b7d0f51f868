// Stand-in for the server's vendor codes (GetVenderCodeInfos, UpdateVenderCodeInfos): the rows of vender_codes.csv
// entered by users of the session user's company; an update replaces that company's rows with the ones sent.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetVenderCodeInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetVenderCodeInfosResponse")]
        List<VenderCodeInfo> GetVenderCodeInfos(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateVenderCodeInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateVenderCodeInfosResponse")]
        void UpdateVenderCodeInfos(string loginKey, List<VenderCodeInfo> newItemsList);
    }

    public partial class MainService
    {
        const string VenderCodesFile = "vender_codes.csv";

        public List<VenderCodeInfo> GetVenderCodeInfos(string loginKey)
        {
            var company = Get(loginKey).User.Company;
            lock (VenderCodesFile)
                return ReadVenderCodes().Where(x => CompanyOf(x.UserId) == company).ToList();
        }

        public void UpdateVenderCodeInfos(string loginKey, List<VenderCodeInfo> newItemsList)
        {
            var company = Get(loginKey).User.Company;
            lock (VenderCodesFile)
            {
                var rows = ReadVenderCodes().Where(x => CompanyOf(x.UserId) != company).Concat(newItemsList ?? new List<VenderCodeInfo>());
                var path = Path.Combine(Store.Dir, VenderCodesFile);
                var header = File.Exists(path) ? File.ReadAllLines(path).TakeWhile(x => x.StartsWith("#")).ToList() : new List<string>();
                File.WriteAllLines(path, header.Concat(rows.Select(x => string.Join(",", x.UserId, x.VenderCode, x.McLocationCategoryType,
                    x.Country, x.Company, x.Factory, x.Building, x.Line, string.Join(" ", x.TypicalMcIds ?? new List<string>())))));
            }
        }

        string CompanyOf(string userId) => Store.Users.FirstOrDefault(x => x.Id == userId)?.Company;

        List<VenderCodeInfo> ReadVenderCodes()
        {
            var path = Path.Combine(Store.Dir, VenderCodesFile);
            if (!File.Exists(path)) return new List<VenderCodeInfo>();
            return File.ReadAllLines(path)
                .Where(x => x.Trim().Length > 0 && !x.TrimStart().StartsWith("#"))
                .Select(x => x.Split(',').Select(c => c.Trim()).ToArray())
                .Select(r => new VenderCodeInfo
                {
                    UserId = r[0],
                    VenderCode = r[1],
                    McLocationCategoryType = (McLocationCategoryType)Enum.Parse(typeof(McLocationCategoryType), r[2], true),
                    Country = r[3],
                    Company = r[4],
                    Factory = r[5],
                    Building = r[6],
                    Line = r[7],
                    TypicalMcIds = r[8].Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).ToList(),
                })
                .ToList();
        }
    }
}
