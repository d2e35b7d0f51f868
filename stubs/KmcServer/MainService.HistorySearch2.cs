// Stand-in for the factory data server (KmcServer): the master data the viewer's history search editor
// reads when it loads (the tool catalogue's categories, subcategories, substrates and makers, the work
// materials and their categories), from tool_masters.csv and work_materials.csv of the data folder; and
// whether a process has quality data (a folder QualityData/<result root> in the data folder).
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
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolCategory", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolCategoryResponse")]
        List<ToolCategory> GetToolCategory(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolSubcategory", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolSubcategoryResponse")]
        List<ToolSubcategory> GetToolSubcategory(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolSubstrate", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolSubstrateResponse")]
        List<ToolSubstrate> GetToolSubstrate(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolManufacture", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolManufactureResponse")]
        List<ToolManufacture> GetToolManufacture(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAllWorkMaterial", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAllWorkMaterialResponse")]
        List<WorkMaterial> GetAllWorkMaterial(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ExistsQualityDatas", ReplyAction = MainServiceNs.Ns + "/IMainService/ExistsQualityDatasResponse")]
        Dictionary<string, bool> ExistsQualityDatas(string loginKey, List<string> roots);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAllWorkCategory", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAllWorkCategoryResponse")]
        List<WorkMaterialCategory> GetAllWorkCategory(string loginKey);
    }

    public partial class MainService
    {
        /// <summary>The rows of a master file: kind, number, Japanese name, English name</summary>
        IEnumerable<string[]> MasterRows(string file, string kind = null)
        {
            var path = Path.Combine(Store.Dir, file);
            if (!File.Exists(path)) return Enumerable.Empty<string[]>();
            return File.ReadAllLines(path).Where(x => x.Trim() != "" && !x.TrimStart().StartsWith("#"))
                .Select(x => x.Split(',').Select(c => c.Trim()).ToArray())
                .Where(r => kind == null || r[0] == kind).ToList();
        }

        public List<ToolCategory> GetToolCategory(string loginKey)
        {
            Get(loginKey);
            return MasterRows("tool_masters.csv", "Category").Select(r => new ToolCategory { No = int.Parse(r[1]), JapaneseStr = r[2], EnglishStr = r[3] }).ToList();
        }

        public List<ToolSubcategory> GetToolSubcategory(string loginKey)
        {
            Get(loginKey);
            return MasterRows("tool_masters.csv", "Subcategory").Select(r => new ToolSubcategory { No = int.Parse(r[1]), JapaneseStr = r[2], EnglishStr = r[3], ParentCategoryNo = r.Length > 4 ? int.Parse(r[4]) : 0, Tag = r.Length > 5 ? r[5] : "" }).ToList();
        }

        public List<ToolSubstrate> GetToolSubstrate(string loginKey)
        {
            Get(loginKey);
            return MasterRows("tool_masters.csv", "Substrate").Select(r => new ToolSubstrate { No = int.Parse(r[1]), JapaneseStr = r[2], EnglishStr = r[3], Tag = r.Length > 4 ? r[4] : "" }).ToList();
        }

        public List<ToolManufacture> GetToolManufacture(string loginKey)
        {
            Get(loginKey);
            return MasterRows("tool_masters.csv", "Manufacture").Select(r => new ToolManufacture { Id = int.Parse(r[1]), JapaneseStr = r[2], EnglishStr = r[3], IsOther = r.Length > 4 && bool.Parse(r[4]) }).ToList();
        }

        /// <summary>work_materials.csv: number, code, name</summary>
        public List<WorkMaterial> GetAllWorkMaterial(string loginKey)
        {
            Get(loginKey);
            return MasterRows("work_materials.csv").Select(r => new WorkMaterial { No = int.Parse(r[0]), MaterialCode = r[1], Name = r[2] }).ToList();
        }

        public Dictionary<string, bool> ExistsQualityDatas(string loginKey, List<string> roots)
        {
            Get(loginKey);
            return roots.Distinct().ToDictionary(x => x, x => Directory.Exists(Path.Combine(Store.Dir, "QualityData", x ?? "")));
        }

        public List<WorkMaterialCategory> GetAllWorkCategory(string loginKey)
        {
            Get(loginKey);
            return new List<WorkMaterialCategory>();
        }
    }
}
