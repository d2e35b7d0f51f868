// Stand-in for the server's data attributes and part number formats: the attributes of data_attributes.csv (added,
// changed and deleted by the companies that made them) and each company's part number formats of parts_no_formats.csv.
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
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAllDataAttributeInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAllDataAttributeInfosResponse")]
        List<DataAttributeInfo> GetAllDataAttributeInfos(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddDataAttribute", ReplyAction = MainServiceNs.Ns + "/IMainService/AddDataAttributeResponse")]
        void AddDataAttribute(string loginKey, DataAttributeInfo dataInfo);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteDataAttribute", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteDataAttributeResponse")]
        void DeleteDataAttribute(string loginKey, DataAttributeInfo dataInfo);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMyPartsNoFormat", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMyPartsNoFormatResponse")]
        List<PartsNoFormat> GetMyPartsNoFormat(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdatePartsNoFormat", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdatePartsNoFormatResponse")]
        void UpdatePartsNoFormat(string loginKey, List<PartsNoFormat> data);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeletePartsNoFormat", ReplyAction = MainServiceNs.Ns + "/IMainService/DeletePartsNoFormatResponse")]
        void DeletePartsNoFormat(string loginKey, List<PartsNoFormat> deleteData);
    }

    public partial class MainService
    {
        const string DataAttributesFile = "data_attributes.csv", PartsNoFormatsFile = "parts_no_formats.csv";

        public List<DataAttributeInfo> GetAllDataAttributeInfos(string loginKey) => GetDataAttributeInfos(loginKey);

        /// <summary>A new attribute (an ID not stored) gets the next ID; one of the user's company is replaced</summary>
        public void AddDataAttribute(string loginKey, DataAttributeInfo dataInfo)
        {
            var user = Get(loginKey).User;
            lock (DataAttributesFile)
            {
                var all = ReadRecords<DataAttributeInfo>(DataAttributesFile);
                var old = all.FirstOrDefault(x => x.ID == dataInfo.ID);
                if (old != null && old.CreateCompany != user.Company)
                    throw new FaultException("The attribute is another company's.");
                if (old == null)
                    dataInfo.ID = all.Select(x => x.ID).DefaultIfEmpty(0).Max() + 1;
                dataInfo.CreateUser = user.Id;
                dataInfo.CreateCompany = user.Company;
                dataInfo.CreateAddress = old?.CreateAddress ?? "";
                WriteRecords(DataAttributesFile, all.Where(x => x.ID != dataInfo.ID).Concat(new[] { dataInfo }));
            }
        }

        public void DeleteDataAttribute(string loginKey, DataAttributeInfo dataInfo)
        {
            var user = Get(loginKey).User;
            lock (DataAttributesFile)
                WriteRecords(DataAttributesFile, ReadRecords<DataAttributeInfo>(DataAttributesFile).Where(x => x.ID != dataInfo.ID || x.CreateCompany != user.Company));
        }

        public List<PartsNoFormat> GetMyPartsNoFormat(string loginKey)
        {
            var company = Get(loginKey).User.Company;
            lock (PartsNoFormatsFile)
                return ReadPartsNoFormats().Where(x => x.Company == company).Select(x => x.Format).ToList();
        }

        /// <summary>The formats sent (a new one, Id 0, gets the next Id) in place of the company's of the same Id</summary>
        public void UpdatePartsNoFormat(string loginKey, List<PartsNoFormat> data)
        {
            var company = Get(loginKey).User.Company;
            lock (PartsNoFormatsFile)
            {
                var all = ReadPartsNoFormats();
                var next = all.Select(x => x.Format.Id).DefaultIfEmpty(0).Max();
                foreach (var f in data ?? new List<PartsNoFormat>())
                {
                    if (f.Id <= 0) f.Id = ++next;
                    all.RemoveAll(x => x.Format.Id == f.Id && x.Company == company);
                    all.Add((company, f));
                }
                WritePartsNoFormats(all);
            }
        }

        public void DeletePartsNoFormat(string loginKey, List<PartsNoFormat> deleteData)
        {
            var company = Get(loginKey).User.Company;
            lock (PartsNoFormatsFile)
                WritePartsNoFormats(ReadPartsNoFormats().Where(x => x.Company != company || (deleteData ?? new List<PartsNoFormat>()).All(d => d.Id != x.Format.Id)).ToList());
        }

        List<(string Company, PartsNoFormat Format)> ReadPartsNoFormats()
        {
            var path = Path.Combine(Store.Dir, PartsNoFormatsFile);
            if (!File.Exists(path)) return new List<(string, PartsNoFormat)>();
            return File.ReadAllLines(path).Where(x => x.Trim().Length > 0 && !x.TrimStart().StartsWith("#"))
                .Select(x => x.Split(',').Select(c => c.Trim()).ToArray())
                .Select(r => (r[1], new PartsNoFormat
                {
                    Id = int.Parse(r[0]),
                    NoFormat = r[2],
                    AttributeIdList = r[3].Split(new[] { ' ' }, System.StringSplitOptions.RemoveEmptyEntries).Select(int.Parse).ToList(),
                    IsAdminFormat = bool.Parse(r[4]),
                }))
                .ToList();
        }

        void WritePartsNoFormats(List<(string Company, PartsNoFormat Format)> rows)
        {
            var path = Path.Combine(Store.Dir, PartsNoFormatsFile);
            var header = File.Exists(path) ? File.ReadAllLines(path).TakeWhile(x => x.StartsWith("#")).ToList() : new List<string>();
            File.WriteAllLines(path, header.Concat(rows.Select(x => string.Join(",", x.Format.Id, x.Company, (x.Format.NoFormat ?? "").Replace(",", ""),
                string.Join(" ", x.Format.AttributeIdList ?? new List<int>()), x.Format.IsAdminFormat))));
        }
    }
}
