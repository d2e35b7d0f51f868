using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ToolRelated;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMV
{
    /// <summary>
    /// The viewer's store of server data that its screens and plug-ins share (IViewerDbManager):
    /// each list is read from the server on first use and kept until refreshed.
    /// </summary>
    internal class DbManager : IViewerDbManager
    {
        private WebService Service { get; }
        private ToolInfos _ToolInfos;
        private List<WorkMaterial> _WorkMaterials;
        private List<WorkMaterialCategory> _WorkMaterialCategorys;

        public DbManager(WebService service)
        {
            Service = service;
        }

        public ToolInfos ToolInfos
        {
            get
            {
                if (_ToolInfos == null) RefreshToolInfos();
                return _ToolInfos;
            }
        }

        public void RefreshToolInfos()
        {
            var infos = new ToolInfos();
            infos.GetFromServer(Service);
            _ToolInfos = infos;
        }

        /// <summary>
        /// The machine's logger config as the server keeps it; false, with a config of defaults, when the server
        /// has none for the machine
        /// </summary>
        public (bool Ret, KML.Config config) ReadLoggerConfig(string mcId)
        {
            var config = new KML.Config();
            var bytes = Service.GetLoggerConfig(new GalleVio.EdgeDevices.GetLoggerConfigArgs { McId = mcId });
            if (bytes == null || bytes.Length == 0)
            {
                return (false, config);
            }
            config.FromConfigBytes(bytes);
            return (true, config);
        }

        public List<WorkMaterial> WorkMaterials => _WorkMaterials ??= Service.GetAllWorkMaterial() ?? new List<WorkMaterial>();
        public List<WorkMaterialCategory> WorkMaterialCategorys => _WorkMaterialCategorys ??= Service.GetAllWorkCategory() ?? new List<WorkMaterialCategory>();

        public List<WorkMaterial> GetWorkMaterialList(bool withEmpty)
        {
            var materials = WorkMaterials.ToList();
            if (withEmpty) materials.Insert(0, new WorkMaterial { Name = "" });
            return materials;
        }

        public bool GetToolTypeList(out List<string> typeList)
        {
            try
            {
                typeList = Service.GetToolTypeList();
                return true;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                typeList = new List<string>();
                return false;
            }
        }

        public List<MachineInfo> GetMcList(bool dispOnly, bool withEdgeData, bool disposalOnly, bool disposalIncludes, bool callByFormCtor = false)
        {
            if (GetMcList(out var mcs, dispOnly, withEdgeData, disposalOnly, disposalIncludes, callByFormCtor).Not())
                Program.ThrowException();
            return mcs;
        }

        /// <summary>
        /// The user's machines from the server (shown under a progress unless a form's constructor asks):
        /// the disabled (disposed) ones only, besides the others, or not at all; dispOnly leaves out
        /// the machines the user's settings hide when disposed machines may not be shown.
        /// </summary>
        public bool GetMcList(out List<MachineInfo> mcs, bool dispOnly, bool withEdgeData, bool disposalOnly, bool disposalIncludes, bool callByFormCtor = false)
        {
            List<MachineInfo> result = null;
            try
            {
                Func<List<MachineInfoKey>> read = () => Service.GetMcInfos(false, (disposalOnly || disposalIncludes).Not());
                var keys = callByFormCtor ? read() : Skin.Progress(ResStr(1), read);
                if (disposalOnly) keys = keys.Where(x => x.IsDisable).ToList();
                if (dispOnly && disposalOnly.Not() && Program.EditedConfig.App.CanShowDisposalMachine.Not())
                    keys = keys.Where(x => x.IsDisable.Not()).ToList();
                result = keys.ToMachineInfos();
                mcs = result;
                return true;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                mcs = new List<MachineInfo>();
                return false;
            }
        }

        public (List<MachineInfo> myCompany, List<string> myCompanyAndGroupMcIds) GetAllMcInfosAndFullAccessMcIds(bool enableOnly, bool strokesRefresh)
        {
            var all = Service.GetMcInfos(false, enableOnly, strokesRefresh).ToMachineInfos();
            var mine = Service.GetMcInfos(true, enableOnly, strokesRefresh).Select(x => x.McId).ToList();
            return (all, mine);
        }

        /// <summary>The local file of the machine's edited tool data</summary>
        public string EditedToolsPath(string mcId) => Path.Combine(Program.TempDir, "Tools", mcId, "Tools.ini");

        public bool ReadTools(string mcId) => ReadTools(mcId, out _);

        /// <summary>Reads the machine's edited tool data, else its tool data in its settings folder on the server; false (error set) when there is neither</summary>
        public bool ReadTools(string mcId, out Tools tools)
        {
            tools = new Tools();
            var path = EditedToolsPath(mcId);
            if (File.Exists(path).Not()) path = FileCache.Default.GetFile(GalleVio.RemoteFolders.Config(mcId) + "/" + KMLib.Work.CutResultFile.ToolsFileName);
            if (path == null)
            {
                Program.SetErr(ResStr(2).FormatStr(mcId));
                return false;
            }
            return tools.Read(path);
        }

        /// <summary>Sends the machine's edited tool data (the file root) into the machine's settings folder on the server; false (error set) when it fails</summary>
        public bool SendTools(string mcId, string root)
        {
            try
            {
                Service.WriteFile(Path.GetFileName(root), Path.GetDirectoryName(root), GalleVio.RemoteFolders.Config(mcId));
                return true;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                return false;
            }
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(DbManager), no);
    }
}
