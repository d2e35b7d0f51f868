/*
 * Gathers tool records for a chosen user or machine group and exports them to Excel. Init must run
 * first: it loads AdminInfos, refreshes tool info and builds TargetUserList, which Search uses to
 * turn a selected key into a list of machine IDs. Search fetches the tools, sorts them and groups
 * them into AggTools. ExcelOutPut then writes AggTools to one or more .xlsm files and uses
 * LastArgs to decide between the all-users and per-machine layouts.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.Enums;
using GalleVio.ServiceArgses;
using Skin = Ralvero.Common.Data.Skin;


namespace EvlaTix.ToolMakerShareAnalyze
{

    /// <summary>
    /// Serves as the AggTools dictionary key. Struct equality compares both fields, so tools with
    /// the same category pair land in the same bucket.
    /// </summary>
    struct ToolCategoryKey
    {
        public int ToolCategory { get; set; }

        public int ToolMinorCategory { get; set; }

        public ToolCategoryKey(int category, int minorCategory)
        {
            ToolCategory = category;
            ToolMinorCategory = minorCategory;
        }
    }

    /// <summary>
    /// Labels an entry in TargetUserList. IsAll tells Search to query every user and skip the
    /// machine list.
    /// </summary>
    struct UserInfoKey
    {
        public string Name { get; set; }

        public string UserID { get; set; }

        public bool IsAll { get; set; }

        public UserInfoKey(string name, string userId, bool isAll)
        {
            Name = name;
            UserID = userId;
            IsAll = isAll;
        }
    }

    class ToolMakerShareSeq
    {
        public ToolShareSearchArgs LastArgs { get; set; } = new ToolShareSearchArgs();

        Lazy<List<MachineInfo>> McsLazy { get; }

        /// <summary>
        /// Used as the UserID of the all-machines entry.
        /// </summary>
        public string AllMcKeyName = "KMALLMCS";

        public List<AdminInfo> AdminInfos { get; private set; }

        public List<MachineInfo> Mcs => McsLazy.Value;

        /// <summary>
        /// Sets how many parts the export is split into: with 120000 tools, Ceiling(120000 / 50000)
        /// gives 3 parts.
        /// </summary>
        int OutCount = 50000;

        public ToolMakerShareSeq()
        {
            // The machine list is fetched on the first read of Mcs and reused by later reads on
            // this instance.
            McsLazy = Lazy.New(() => Program.Viewer.GetMachineInfosAndRefresh().ToList());
        }

        public void Show()
        {
            var f = new Forms.ShareGraphForm {Seq = this};
            Program.Viewer.AddChildForm(f);
        }

        UserInfoKey AllUserKey => new UserInfoKey(ResStr(1), "", true);


        UserInfoKey AllMcKey => new UserInfoKey(ResStr(2), AllMcKeyName, false);

        public Dictionary<UserInfoKey, List<string>> TargetUserList { get; private set; }

        List<LoggerTool> CurrentTools { get; set; }

        public Dictionary<ToolCategoryKey, List<LoggerTool>> AggTools { get; private set; }


        public ToolInfos ToolInfos => Program.Viewer.DbManager.ToolInfos;

        /// <summary>
        /// Only OwnerUser accounts get the all-users entry, and the all-machines entry is added
        /// only if any machines exist. After those, each editing user found in AdminInfos gets an
        /// entry holding their machine IDs, labelled with their company name, or "Unknown" when
        /// that name is empty.
        /// </summary>
        Dictionary<UserInfoKey, List<string>> CreateTargetUserList()
        {
            var r = new Dictionary<UserInfoKey, List<string>>();
            if (Program.Viewer.Service.UserLocationInfo.AccountAttributeType.Equals(AccountAttributeType.OwnerUser))
                r.Add(AllUserKey, new List<string>());

            if (Mcs.Count > 0)
                r.Add(AllMcKey, Mcs.OrderBy(x => x.Company.ToUpper()).Select(x => x.McId).ToList());

            // Groups on the upper-cased EditUser, so names that differ only in case share one
            // entry.
            var xMcGrp = Mcs.OrderBy(x => x.Company.ToUpper()).ToLookup(x => x.EditUser.ToUpper(),x=>x);

            foreach (var xUser in xMcGrp)
            {
                var xMcLst = xUser.ToList();

                // Takes the first machine of the user's most common company. Only its EditUser is
                // used afterwards.
                var mc = xMcLst.GroupBy(x => x.Company).OrderByDescending(x => x.Count()).First()
                    .FirstOrDefault();
                if (mc != null)
                {
                    // Users with no matching AdminInfo get no entry.
                    var y = AdminInfos.FirstOrDefault(x => x.OperationUser.EqualsIgnoreCase(mc.EditUser));
                    if (y != null)
                        r.Add(new UserInfoKey(y.CompanyName.IsNullOrEmpty()?"Unknown":y.CompanyName, mc.EditUser, false),
                            xMcLst.Select(x => x.McId).ToList());
                }
            }
            return r;
        }

        internal void Search(UserInfoKey selectedKey)
        {
            var args = new ToolShareSearchArgs()
            {
                IsAllUser = selectedKey.IsAll
            };

            if (!selectedKey.IsAll)
            {
                // Copies the stored list. A key that is not found yields an empty machine list.
                args.McIdList = new List<string>(TargetUserList.ValueOrDefault(selectedKey)??new List<string>());
            }

            CurrentTools = Program.Viewer.Service.SearchLoggerTools(args);

            // Orders by category, then by subcategory.
            CurrentTools.Sort((x, y) =>
            {
                int r = x.ToolCategory.CompareTo(y.ToolCategory);
                if (r != 0)
                    return r;
                return x.ToolSubCategory.CompareTo(y.ToolSubCategory);
            });

            AggregateTools();

            // Stored after the search so that ExcelOutPut knows which mode produced AggTools.
            LastArgs = args;
        }

        void AggregateTools()
        {
            // Always replaced, even with no results, so data from an earlier search never stays
            // behind.
            AggTools = new Dictionary<ToolCategoryKey, List<LoggerTool>>();
            if (CurrentTools.Count <= 0)
                return;
            foreach (var loggerTool in CurrentTools)
            {
                var k = new ToolCategoryKey(loggerTool.ToolCategory, loggerTool.ToolSubCategory);
                if (!AggTools.ContainsKey(k))
                    AggTools.Add(k, new List<LoggerTool>());
                AggTools[k].Add(loggerTool);
            }
        }


        public void Init()
        {
            // Must come before CreateTargetUserList, which looks users up in AdminInfos.
            AdminInfos = Program.Viewer.Service.GetAccessibleUsers();
            Program.Viewer.DbManager.RefreshToolInfos();
            TargetUserList = CreateTargetUserList();
        }


        string JpStr => "||日本語||".RemoveWPipe();

        string EnStr => "English";

        /// <summary>
        /// Returns false if nothing was aggregated, the save dialog was cancelled, or the progress
        /// run was cancelled.
        /// </summary>
        internal bool ExcelOutPut(Form owner)
        {
            if (AggTools == null || AggTools.All(x => x.Value.Count <= 0))
            {
                MsgBox.Show(ResStr(3));
                return false;
            }

            var file = KmSaveFileDialog.ShowAndOpen(owner, "xlsm",
                $@"{Program.Viewer.DocPath}\ToolingListData{DateTime.Now.ToYYYYMMDD(true)}.xlsm");
            if (file.IsNullOrEmpty())
                return false;

            var lm = AggTools.SelectMany(x => x.Value).ToList();
            var lst = lm.Divide(Math.Ceiling(lm.Count.ToDbl() / OutCount).ToInt()).ToList();

            return Skin.CancelableProgress(ResStr(4), (obj) =>
            {

                for (int i = 0; i < lst.Count; i++)
                {
                    // The first part keeps the chosen name, and later parts get a suffix, e.g.
                    // ToolingListData_1.xlsm.
                    string name = i <= 0
                        ? file
                        : $"{Path.GetDirectoryName(file)}\\{Path.GetFileNameWithoutExtension(file)}_{i}{Path.GetExtension(file)}";
                    var e = new ToolExcel(null, Program.Viewer.DbManager.ToolInfos);

                    // Checked before and after each export, so a cancel stops the run between
                    // files.
                    if (obj.CancellationPending)
                        return false;

                    e.ExportDwhLoggerTools(name, lst[i].ToList(), LastArgs.IsAllUser, Ralvero.Common.ResString.Language.Equals("JP") ? JpStr : EnStr, null, true);

                    if (obj.CancellationPending)
                        return false;

                }
                return true;
            });
        }

        /// <summary>
        /// Looks up resource strings by this class's name and a number.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ToolMakerShareSeq), no);
    }
}
