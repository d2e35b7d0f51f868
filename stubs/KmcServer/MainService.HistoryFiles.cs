// Stand-in for the server's files and lists beside the history searches: a photo's file and its image-judgement
// files (photos.csv rows name them; the files lie in the data folder's photos/ folder), the machines' indicators
// (mc_indicator_infos.csv) and the parts' and machines' 3D data (parts_3d_data.csv, machine_3d_data.csv), for the
// machines the session's user sees; a consumable change's photo (photos/<Id>.jpg) and the crane inspections' edited
// results (crane_inspections.csv). The photo requests' members are read by name (dynamic), as the client's
// argument types declare them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetPhotoFile", ReplyAction = MainServiceNs.Ns + "/IMainService/GetPhotoFileResponse")]
        GetPhotoFileResult GetPhotoFile(string loginKey, GetPhotoFileArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetImageJudgeFiles", ReplyAction = MainServiceNs.Ns + "/IMainService/GetImageJudgeFilesResponse")]
        GetImageJudgeFilesResult GetImageJudgeFiles(string loginKey, GetImageJudgeFilesArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetConsumableResetImage", ReplyAction = MainServiceNs.Ns + "/IMainService/GetConsumableResetImageResponse")]
        GetConsumableResetImageResult GetConsumableResetImage(string loginKey, GetConsumableResetImageArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateCraneInspection", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateCraneInspectionResponse")]
        void UpdateCraneInspection(string loginKey, CraneInspection item);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchMcIndicatorInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchMcIndicatorInfosResponse")]
        List<McIndicatorInfo> SearchMcIndicatorInfos(string loginKey, McIndicatorInfoSearchCondition condition);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/Get3DPartsDataListByPartsNums", ReplyAction = MainServiceNs.Ns + "/IMainService/Get3DPartsDataListByPartsNumsResponse")]
        List<Parts3DData> Get3DPartsDataListByPartsNums(string loginKey, List<string> partsNums);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ReadMachine3DDatas", ReplyAction = MainServiceNs.Ns + "/IMainService/ReadMachine3DDatasResponse")]
        List<Machine3DData> ReadMachine3DDatas(string loginKey, List<string> mcIds);
    }

    public partial class MainService
    {
        /// <summary>The photos.csv row of the photo, of a machine the user sees; null when there is none.</summary>
        Photo FindPhoto(string loginKey, string mcId, string photoId)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            return ReadRecords<Photo>("photos.csv").FirstOrDefault(x => x.Id == photoId && x.McId == mcId && mcIds.Contains(x.McId));
        }

        string PhotoPath(string fileName) => Path.Combine(Store.Dir, "photos", Path.GetFileName(fileName ?? ""));

        /// <summary>The photo's file, or its drive recorder's movie; Exist is false when the row or the file is missing.</summary>
        public GetPhotoFileResult GetPhotoFile(string loginKey, GetPhotoFileArgs args)
        {
            dynamic a = args;
            dynamic result = new GetPhotoFileResult();
            Photo photo = FindPhoto(loginKey, (string)a.McId, (string)a.PhotoId);
            var name = photo == null ? "" : (bool)a.IsDriveRecorder ? photo.DriveRecorderFileName : photo.FileName;
            result.Exist = name != "" && File.Exists(PhotoPath(name));
            if (result.Exist)
            {
                result.FileName = name;
                result.Bytes = File.ReadAllBytes(PhotoPath(name));
            }
            return result;
        }

        /// <summary>The photo's image-judgement files, named by its JudgeFileNamesStr ('|' between names), those that exist.</summary>
        public GetImageJudgeFilesResult GetImageJudgeFiles(string loginKey, GetImageJudgeFilesArgs args)
        {
            dynamic a = args;
            var result = new GetImageJudgeFilesResult();
            var itemsProp = result.GetType().GetProperty("Items");
            var items = (IList)Activator.CreateInstance(itemsProp.PropertyType);
            Photo photo = FindPhoto(loginKey, (string)a.McId, (string)a.PhotoId);
            foreach (var name in (photo?.JudgeFileNamesStr ?? "").Split('|').Where(x => x != "" && File.Exists(PhotoPath(x))))
            {
                dynamic item = Activator.CreateInstance(itemsProp.PropertyType.GetGenericArguments()[0]);
                item.FileName = name;
                item.Bytes = File.ReadAllBytes(PhotoPath(name));
                items.Add(item);
            }
            itemsProp.SetValue(result, items);
            return result;
        }

        /// <summary>The photo of a consumable's change (consumable_changes.csv's row with HasPhoto): photos/&lt;its Id&gt;.jpg.</summary>
        public GetConsumableResetImageResult GetConsumableResetImage(string loginKey, GetConsumableResetImageArgs args)
        {
            dynamic a = args;
            dynamic result = new GetConsumableResetImageResult();
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            string mcId = a.McId, id = a.ResetLogId;
            var path = PhotoPath(id + ".jpg");
            result.Exist = mcIds.Contains(mcId) && File.Exists(path)
                && ReadRecords<ConsumableChange>("consumable_changes.csv").Any(x => x.McId == mcId && x.Id == id && x.HasPhoto);
            if (result.Exist)
                result.Bytes = File.ReadAllBytes(path);
            return result;
        }

        /// <summary>Keeps an inspection's edited result in crane_inspections.csv, in place of its row; one of a machine the user does not see is left out.</summary>
        public void UpdateCraneInspection(string loginKey, CraneInspection item)
        {
            if (Visible(Get(loginKey).User, false).Any(x => x.McId == item.McId))
                WriteRecord("crane_inspections.csv", item, x => x.Id);
        }

        /// <summary>The indicators of the condition's machines (every machine the user sees when none is given and McIdEmptyIsAllMc).</summary>
        public List<McIndicatorInfo> SearchMcIndicatorInfos(string loginKey, McIndicatorInfoSearchCondition condition)
        {
            var picked = ((Member(condition, "SelectedMcIdList") as IEnumerable<string>) ?? new string[0]).ToList();
            var all = !picked.Any() && Member(condition, "McIdEmptyIsAllMc") is true;
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).Where(x => all || picked.Contains(x)).ToList();
            return ReadRecords<McIndicatorInfo>("mc_indicator_infos.csv").Where(x => mcIds.Contains(x.McId)).Select(WithConfig).ToList();
        }

        public List<Parts3DData> Get3DPartsDataListByPartsNums(string loginKey, List<string> partsNums)
        {
            Get(loginKey);
            return ReadRecords<Parts3DData>("parts_3d_data.csv").Where(x => partsNums.Any(p => p.Equals(x.PartsNum, StringComparison.OrdinalIgnoreCase))).ToList();
        }

        public List<Machine3DData> ReadMachine3DDatas(string loginKey, List<string> mcIds)
        {
            var visible = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            return ReadRecords<Machine3DData>("machine_3d_data.csv").Where(x => visible.Contains(x.McId) && mcIds.Contains(x.McId)).ToList();
        }
    }
}
