// Stand-in for the server's 3D model files: a machine's model (machine_3d_data.csv names it; the file lies in the
// data folder's machine3d/ folder), for the machines the session's user sees; and the parts' 3D database: the part
// numbers (parts_nums.csv) with their name and material, the data attributes (data_attributes.csv), and the parts' 3D
// data (parts_3d_data.csv) whose files lie in parts3d/<part number>/; uploads, edits and deletions are stored there.
using System;
using System.Collections.Generic;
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
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DownloadMachine3DFile", ReplyAction = MainServiceNs.Ns + "/IMainService/DownloadMachine3DFileResponse")]
        ServerFileReadData2 DownloadMachine3DFile(string loginKey, Machine3DData data);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetPartsNumList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetPartsNumListResponse")]
        List<PartsNums> GetPartsNumList(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetDataAttributeInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetDataAttributeInfosResponse")]
        List<DataAttributeInfo> GetDataAttributeInfos(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/Get3DPartsDataListWithAttribute", ReplyAction = MainServiceNs.Ns + "/IMainService/Get3DPartsDataListWithAttributeResponse")]
        List<Parts3DData> Get3DPartsDataListWithAttribute(string loginKey, List<string> partsNums, List<int> attIds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddParts3DDatas", ReplyAction = MainServiceNs.Ns + "/IMainService/AddParts3DDatasResponse")]
        void AddParts3DDatas(string loginKey, List<Parts3DData> datas, ServerFileWriteData fileData);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/EditParts3DDatas", ReplyAction = MainServiceNs.Ns + "/IMainService/EditParts3DDatasResponse")]
        void EditParts3DDatas(string loginKey, Parts3DData data, ServerFileWriteData fileData);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteParts3DData", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteParts3DDataResponse")]
        void DeleteParts3DData(string loginKey, List<Parts3DData> deleteData);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/Download3DDataFiles", ReplyAction = MainServiceNs.Ns + "/IMainService/Download3DDataFilesResponse")]
        List<ServerFileReadData2> Download3DDataFiles(string loginKey, string partsNum, List<string> fileList);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdatePartsNumInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdatePartsNumInfoResponse")]
        void UpdatePartsNumInfo(string loginKey, List<UpdatePartsNumInfoArgs> args);
    }

    public partial class MainService
    {
        /// <summary>The file of a model a file of the data folder holds; Info.Exists is false when it is missing.</summary>
        ServerFileReadData2 ReadDataFile(string folder, string fileName)
        {
            var path = Path.Combine(Store.Dir, folder, Path.GetFileName(fileName ?? ""));
            var data = new ServerFileReadData2 { Path = fileName ?? "" };
            data.Info.Path = data.Path;
            data.Info.Exists = fileName != "" && File.Exists(path);
            if (data.Info.Exists)
            {
                data.Values = File.ReadAllBytes(path);
                data.Info.Length = data.Values.Length;
                data.Info.LastWriteTime = File.GetLastWriteTime(path);
            }
            return data;
        }

        /// <summary>The model file of a machine the user sees, as machine_3d_data.csv names it for that machine.</summary>
        public ServerFileReadData2 DownloadMachine3DFile(string loginKey, Machine3DData data)
        {
            var row = ReadMachine3DDatas(loginKey, new List<string> { data?.McId }).FirstOrDefault(x => x.FileName == data.FileName);
            return ReadDataFile("machine3d", row?.FileName ?? "");
        }

        const string PartsNumsFile = "parts_nums.csv", Parts3DFile = "parts_3d_data.csv";

        /// <summary>Writes the records as the whole data file, in the file's columns</summary>
        void WriteRecords<T>(string file, IEnumerable<T> records) where T : new()
        {
            lock (Store)
            {
                var path = Path.Combine(Store.Dir, file);
                var header = File.ReadAllLines(path).First(x => x.TrimStart().StartsWith("#"));
                var props = header.TrimStart().TrimStart('#').Split(',').Select(x => Property(typeof(T), x.Trim(), file)).ToArray();
                File.WriteAllLines(path, new[] { header }.Concat(records.ToList().Select(x => string.Join(",", props.Select(p => Cell(p.GetValue(x)))))));
            }
        }

        static bool SameNum(string a, string b) => PartsNumSeq.EqualsPartsNum(a, b);

        /// <summary>The part numbers: one's own (no attribute) and those under an attribute, with the attribute's name</summary>
        public List<PartsNums> GetPartsNumList(string loginKey)
        {
            Get(loginKey);
            var atts = GetDataAttributeInfos(loginKey);
            return ReadRecords<PartsNums>(PartsNumsFile).Select(x =>
            {
                var ids = x.DataAttributeList.Where(id => id > 0).ToList();
                x.MyPartsNum = ids.Count == 0;
                x.AttName = atts.FirstOrDefault(a => ids.Contains(a.ID))?.Name ?? "";
                return x;
            }).ToList();
        }

        public List<DataAttributeInfo> GetDataAttributeInfos(string loginKey)
        {
            var user = Get(loginKey).User;
            return ReadRecords<DataAttributeInfo>("data_attributes.csv").Select(x => { x.IsMyAttribute = x.CreateCompany == user.Company; return x; }).ToList();
        }

        /// <summary>The 3D data of the part numbers under the attributes (one's own data, id 0 or none, goes with any id of none)</summary>
        public List<Parts3DData> Get3DPartsDataListWithAttribute(string loginKey, List<string> partsNums, List<int> attIds)
        {
            Get(loginKey);
            bool att(int id) => attIds.Contains(id) || (id <= 0 && attIds.Any(x => x <= 0));
            return ReadRecords<Parts3DData>(Parts3DFile).Where(x => partsNums.Any(p => SameNum(p, x.PartsNum)) && att(x.DataAttId)).ToList();
        }

        /// <summary>Stores the file under each part number and adds the records (numbered after the last); a new part number is added to the list</summary>
        public void AddParts3DDatas(string loginKey, List<Parts3DData> datas, ServerFileWriteData fileData)
        {
            var user = Get(loginKey).User;
            lock (Store)
            {
                var all = ReadRecords<Parts3DData>(Parts3DFile);
                var nums = ReadRecords<PartsNums>(PartsNumsFile);
                foreach (var data in datas)
                {
                    WritePartsFile(data.PartsNum, fileData);
                    data.No = all.Select(x => x.No).DefaultIfEmpty(0).Max() + 1;
                    data.AddUser = user.Id;
                    data.ValidateData();
                    all.Add(data);
                    if (!nums.Any(x => SameNum(x.PartsNum, data.PartsNum)))
                        nums.Add(new PartsNums { PartsNum = data.PartsNum, UserName = user.Id, UpdateDate = DateTime.Now, DataAttributeStr = data.DataAttId.ToString(), PartsName = "", PartsMaterial = "" });
                }
                WriteRecords(Parts3DFile, all);
                WriteRecords(PartsNumsFile, nums);
            }
        }

        void WritePartsFile(string partsNum, ServerFileWriteData fileData)
        {
            if (fileData?.Values == null) return;
            var dir = Directory.CreateDirectory(Path.Combine(Store.Dir, "parts3d", Path.GetFileName(partsNum)));
            File.WriteAllBytes(Path.Combine(dir.FullName, Path.GetFileName(fileData.Path)), fileData.Values);
        }

        /// <summary>Replaces the record of the same number (and its file when one is sent)</summary>
        public void EditParts3DDatas(string loginKey, Parts3DData data, ServerFileWriteData fileData)
        {
            Get(loginKey);
            lock (Store)
            {
                WritePartsFile(data.PartsNum, fileData);
                if (fileData?.Values != null) data.FilePath = Path.GetFileName(fileData.Path);
                data.ValidateData();
                WriteRecords(Parts3DFile, ReadRecords<Parts3DData>(Parts3DFile).Select(x => x.No == data.No ? data : x));
            }
        }

        /// <summary>Removes the records (by number) and their files</summary>
        public void DeleteParts3DData(string loginKey, List<Parts3DData> deleteData)
        {
            Get(loginKey);
            lock (Store)
            {
                var nos = deleteData.Select(x => x.No).ToList();
                var all = ReadRecords<Parts3DData>(Parts3DFile);
                foreach (var x in all.Where(x => nos.Contains(x.No)))
                    File.Delete(Path.Combine(Store.Dir, "parts3d", Path.GetFileName(x.PartsNum), Path.GetFileName(x.FilePath)));
                WriteRecords(Parts3DFile, all.Where(x => !nos.Contains(x.No)));
            }
        }

        /// <summary>The files of a part number by their names</summary>
        public List<ServerFileReadData2> Download3DDataFiles(string loginKey, string partsNum, List<string> fileList)
        {
            Get(loginKey);
            return fileList.Select(x => ReadDataFile(Path.Combine("parts3d", Path.GetFileName(partsNum)), x)).ToList();
        }

        /// <summary>Sets the name and material of the part numbers</summary>
        public void UpdatePartsNumInfo(string loginKey, List<UpdatePartsNumInfoArgs> args)
        {
            Get(loginKey);
            lock (Store)
            {
                var nums = ReadRecords<PartsNums>(PartsNumsFile);
                foreach (var arg in args)
                    foreach (var x in nums.Where(x => SameNum(x.PartsNum, arg.TargetNums?.PartsNum)))
                    {
                        x.PartsName = arg.PartsName ?? "";
                        x.PartsMaterial = arg.Material ?? "";
                        x.UpdateDate = DateTime.Now;
                    }
                WriteRecords(PartsNumsFile, nums);
            }
        }
    }
}
