using System.Collections.Generic;
using EvlaTix.KMLib.ToolRelated;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLib.Plugin
{
    /// <summary>
    /// The viewer's store of server data that plug-ins share: machine lists, work materials, tool
    /// catalogue, and each machine's tool data (read from the server, edited locally, sent back).
    /// </summary>
    public interface IViewerDbManager
    {
        /// <summary>The tool catalogue (categories and types)</summary>
        ToolInfos ToolInfos { get; }
        /// <summary>Reads the tool catalogue from the server again</summary>
        void RefreshToolInfos();
        List<WorkMaterial> WorkMaterials { get; }
        List<WorkMaterialCategory> WorkMaterialCategorys { get; }
        /// <summary>The work materials, with an empty entry first when withEmpty</summary>
        List<WorkMaterial> GetWorkMaterialList(bool withEmpty);
        bool GetToolTypeList(out List<string> typeList);

        /// <summary>
        /// The user's machines: dispOnly those the machine list shows, withEdgeData with the edge
        /// devices' data, disposalOnly only disposed machines, disposalIncludes disposed ones too;
        /// callByFormCtor when a form's constructor asks (no progress shown).
        /// </summary>
        List<MachineInfo> GetMcList(bool dispOnly, bool withEdgeData, bool disposalOnly, bool disposalIncludes, bool callByFormCtor = false);
        bool GetMcList(out List<MachineInfo> mcs, bool dispOnly, bool withEdgeData, bool disposalOnly, bool disposalIncludes, bool callByFormCtor = false);
        /// <summary>Every machine the user sees, and the ids of those of the user's company and group</summary>
        (List<MachineInfo> myCompany, List<string> myCompanyAndGroupMcIds) GetAllMcInfosAndFullAccessMcIds(bool allowLongDescriptionBind, bool needsAccessControlList);

        /// <summary>Fetches the machine's tool data from the server into its edited tools file</summary>
        bool ReadTools(string mcId);
        bool ReadTools(string mcId, out Tools tools);
        /// <summary>The local file of the machine's edited tool data</summary>
        string EditedToolsPath(string mcId);
        /// <summary>Sends the edited tool data under root to the machine's logger through the server</summary>
        bool SendTools(string mcId, string root);
        // ReadLoggerConfig returns EvlaTix.KML's Config, and EvlaTix.KML references this assembly:
        // (bool success, KML.Config config) ReadLoggerConfig(string mcId);
    }
}
