using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Resources;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC;
using EvlaTix.KMV.Forms;

[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvlaTix.KMV.Tests")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvlaTix.ViewerPluginBase.Tests")]

namespace EvlaTix.KMV
{
    /// <summary>
    /// The viewer: its start sequence (a second start hands its arguments to the first, paths,
    /// settings, login, plug-ins, main window, then the terms and the settings written back) and
    /// what its screens share.
    /// </summary>
    internal static class Program
    {
        /// <summary>The program's name: the caption of its message boxes and the folder of its data</summary>
        public static string Name => "KMV";

        /// <summary>The server client</summary>
        public static WebService Service { get; private set; } = new WebService();

        /// <summary>The viewer's string table (Resources/CommonResString)</summary>
        public static ResString ResStr { get; } = new ResString(new ResourceManager("EvlaTix.KMV.Resources.CommonResString", typeof(Program).Assembly));

        public static PluginMng PluginMng { get; } = new PluginMng();
        public static MainForm MainForm { get; private set; }
        /// <summary>The settings as read at the start and written at the end</summary>
        public static Config Config { get; private set; }
        /// <summary>The copy of the settings the screens edit; copied into Config before it is written</summary>
        public static Config EditedConfig { get; private set; }
        public static DbManager DbManager { get; private set; }
        /// <summary>The neck process search's settings of the menu's screen, kept from one opening to the next</summary>
        public static NeckProcessSearchConfig MenuNeckProcessConfig { get; } = new NeckProcessSearchConfig();
        /// <summary>The local copies of the server's files (in TempDir)</summary>
        public static EvlaTix.KMLib.FileCache Cache { get; private set; }
        /// <summary>Loads the settings' backend pages once an hour</summary>
        internal static BackendWebLoadings.BackendWebLoading BackendWebLoading { get; } = new BackendWebLoadings.BackendWebLoading();
        /// <summary>The administrator functions: their menu items and the administrator password they ask for</summary>
        internal static AdminFuncs.AdminFunctionsSeq AdminFunctions { get; } = new AdminFuncs.AdminFunctionsSeq();
        /// <summary>The history export's settings (AppData/HistoryExport.ini), its log (AppData/HistoryExport.db) and its periodic and manual exports</summary>
        public static HistoryExports.HistoryExportConfig HistoryExportConfig { get; private set; }
        public static HistoryExports.HistoryExportDb HistoryExportDb { get; private set; }
        /// <summary>The viewer's manual pages (their URLs from the server's manual list)</summary>
        internal static Manuals.Manual Manual { get; } = new Manuals.Manual();
        /// <summary>Records the server calls and uploads them (the Web API history)</summary>
        internal static WebApiHistories.WebApiHistorySeq WebApiHistory { get; } = new WebApiHistories.WebApiHistorySeq();
        public static HistoryExports.HistoryExportSeq ExportSeq { get; } = new HistoryExports.HistoryExportSeq();
        public static HistoryExports.HistoryExportCustomSeq ExportCustomSeq { get; } = new HistoryExports.HistoryExportCustomSeq();
        public static bool IsDesignMode => System.ComponentModel.LicenseManager.UsageMode == System.ComponentModel.LicenseUsageMode.Designtime;

        /// <summary>The menu ids the server disables for this user</summary>
        public static ReadOnlyCollection<string> DisableAppMenuIds { get; internal set; } = new List<string>().AsReadOnly();
        /// <summary>The server's master user id</summary>
        public static string MasterId => Service.GetMasterId();
        /// <summary>The login user is the server's master user</summary>
        public static bool IsMaster => Service.IsMasterId();
        /// <summary>Set when the user asks that the viewer's data be deleted at the end</summary>
        public static bool AppDataAllDelete { get; set; }
        /// <summary>The mail domains the user registration allows (empty: any)</summary>
        public static List<string> AuthorizedDomainList { get; set; } = new List<string>();

        #region paths
        public static string ExePath => Path.GetDirectoryName(new Uri(Assembly.GetExecutingAssembly().CodeBase).LocalPath);
        public static string ExeResourcesPath => Path.Combine(ExePath, "Resources");
        public static string AppDataPath { get; private set; }
        public static string DocPath { get; private set; }
        public static string TempDir { get; private set; }
        public static string QualityDataSaveDir => Path.Combine(TempDir, "QualityData");
        /// <summary>Where the plug-in loader keeps its hint of the plug-in files</summary>
        public static DirectoryInfo PluginHintDir => new DirectoryInfo(AppDataPath);
        #endregion

        [STAThread]
        public static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            if (HandOver(args)) return;
            IpcServer = new DataShareFuncs.IpcServer();
            try
            {
                if (Start(LoginForm.ShowLogin).Not()) return;
                MainForm = new MainForm();
                Application.Run(MainForm);
            }
            catch (Exception ex)
            {
                SetErr(ex);
                ShowErrMsgBox(ex);
            }
            finally
            {
                Term();
                Service.Dispose();
            }
        }

        /// <summary>Takes the requests of later starts</summary>
        static DataShareFuncs.IpcServer IpcServer;

        /// <summary>
        /// The start before the main window: paths, settings, login (false when cancelled or refused),
        /// the server's data, the plug-ins and their terms and devices, the timers.
        /// </summary>
        internal static bool Start(Func<bool> login)
        {
            Application.ThreadException -= ShowThreadException;
            Application.ThreadException += ShowThreadException;
            InitPaths();
            Config = new Config();
            Config.Read();
            // The Language setting (ja-JP, en-US) picks the string tables' language
            if (Config.App.Language.IsNullOrEmpty().Not()) ResString.Language = Config.App.Language.StartsWith("ja") ? "JP" : "EN";
            EditedConfig = Config.CloneAndCast();
            if (login().Not()) return false;
            DbManager = new DbManager(Service);
            Cache = new EvlaTix.KMLib.FileCache(Path.Combine(TempDir, "Cache"), Service);
            PluginMng.Init();
            var menuIds = MenuForm.GetBuiltInItems().Concat(PluginMng.GetMenuItems()).Concat(PluginMng.GetExperimentalMenuItems())
                .Select(x => x.MenuId).Where(x => x.IsNullOrEmpty().Not()).Distinct().ToList();
            DisableAppMenuIds = Service.GetDisableAppMenuIds(menuIds).AsReadOnly();
            if (PluginMng.ShowTermsForm() == DialogResult.No)
            {
                PluginMng.ShowNonAcceptTerms();
                return false;
            }
            PluginMng.InitDevice();
            BackendWebLoading.Init();
            AdminFunctions.Init();
            HistoryExportConfig = new HistoryExports.HistoryExportConfig();
            HistoryExportConfig.Read();
            HistoryExportDb = new HistoryExports.HistoryExportDb(Path.Combine(AppDataPath, "HistoryExport.db"));
            ExportSeq.Init();
            ExportCustomSeq.Init();
            UsageHistories.UsageHistorySeq.Init();
            WebApiHistory.Init(Service);
            FileAssocinationSeq.Start();
            return true;
        }

        /// <summary>An error that a window's event throws (a setting that fails its check) is shown with the error box; the window stays open</summary>
        static void ShowThreadException(object sender, System.Threading.ThreadExceptionEventArgs e)
        {
            SetErr(e.Exception);
            ShowErrMsgBox(e.Exception);
        }

        /// <summary>Logs in with the user, password and server address; the address and user are kept in the settings</summary>
        internal static void Login(string user, string password, string address)
        {
            EditedConfig.App.WebApi.SetUrl(EditedConfig.App.LastTarget, address);
            var app = EditedConfig.App;
            var info = new GalleVio.PersonalInfo
            {
                UserCompanyName = app.UserCompanyName, Place = app.Place, Department = app.Department, Group = app.Group,
                Division = app.Division, PersonalName = app.PersonalName, UserMailAddress = app.UserMailAddress,
            };
            Service.Init(user, password, address, "", info, EditedConfig.ViewerId);
            // LoginId reads the settings as read at the start, so the id is set there as well as in the edited copy
            Config.App.LastLoginId = EditedConfig.App.LastLoginId = user;
            EditedConfig.App.SetPasswd(password);
        }

        /// <summary>The plug-ins' settings and the edited settings are written back</summary>
        internal static void Term()
        {
            if (DbManager != null)
            {
                BackendWebLoading.Term();
                AdminFunctions.Term();
                WebApiHistory.Term();
                UsageHistories.UsageHistorySeq.Term();
                ExportCustomSeq.Term();
                ExportSeq.Term();
                PluginMng.Term();
            }
            if (Config != null && EditedConfig != null)
            {
                Config.CopyFrom(EditedConfig);
                Config.Write();
            }
        }

        internal static void InitPaths()
        {
            AppDataPath ??= Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Name);
            DocPath ??= Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Name);
            TempDir ??= Path.Combine(Path.GetTempPath(), Name);
            foreach (var dir in new[] { AppDataPath, DocPath, TempDir, QualityDataSaveDir })
                Directory.CreateDirectory(dir);
        }

        /// <summary>Points the data folders elsewhere (tests)</summary>
        internal static void SetPaths(string root)
        {
            AppDataPath = Path.Combine(root, "AppData");
            DocPath = Path.Combine(root, "Doc");
            EvlaTix.KMLib.App.DocPath = DocPath;
            TempDir = Path.Combine(root, "Temp");
        }

        /// <summary>
        /// A viewer already running gets this start's request (a share file to open, or /MenuId=id)
        /// and this start ends (true); false when none runs.
        /// </summary>
        internal static bool HandOver(string[] args)
        {
            var client = new DataShareFuncs.IpcClient();
            try
            {
                client.Connect();
                client.CheckConnected();
            }
            catch (Exception)
            {
                return false;
            }
            var menuId = args.Select(x => x.Split(new[] { '=' }, 2)).Where(x => x.Length == 2 && x[0].Equals("/MenuId", StringComparison.OrdinalIgnoreCase)).Select(x => x[1]).FirstOrDefault();
            var file = args.FirstOrDefault(x => x.StartsWith("/").Not() || File.Exists(x)); // a Linux path begins with "/" too
            if (file != null)
                client.FileOpen(file);
            else
                client.ShowByMenuId(menuId ?? "");
            return true;
        }

        /// <summary>Shows the form as a child of the main window</summary>
        public static void AddChildForm(Form form)
        {
            form.MdiParent = MainForm;
            form.Show();
            form.Activate();
        }

        #region errors and logs
        public static void ThrowException() => Ralvero.Common.Data.Err.Common.ThrowException();
        public static void ThrowException(string msg) => Ralvero.Common.Data.Err.Common.ThrowException(msg);
        public static void ThrowException(Exception ex, string msg = "") => Ralvero.Common.Data.Err.Common.ThrowException(ex, msg);
        public static void ThrowException(string category, string msg) => Ralvero.Common.Data.Err.Common.ThrowException(category, msg);
        public static void ThrowCancel() => Ralvero.Common.Data.Err.Common.ThrowCancel();

        public static void SetErr(Exception ex) => Ralvero.Common.Data.Err.Common.SetErr(ex);
        public static void SetErr(string msg) => Ralvero.Common.Data.Err.Common.SetErr(msg);

        public static MsgBoxButtons ShowErrMsgBox() => Ralvero.Common.Data.Err.Common.ShowErrMsgBox();
        public static MsgBoxButtons ShowErrMsgBox(MsgBoxButtons buttons) => Ralvero.Common.Data.Err.Common.ShowErrMsgBox(Ralvero.Common.Data.Err.Common.FullMsg, buttons);
        public static MsgBoxButtons ShowErrMsgBox(Exception ex, MsgBoxButtons buttons = MsgBoxButtons.OK) => Ralvero.Common.Data.Err.Common.ShowErrMsgBox(ex, buttons);
        public static MsgBoxButtons ShowErrMsgBox(string msg, MsgBoxButtons buttons = MsgBoxButtons.OK) => Ralvero.Common.Data.Err.Common.ShowErrMsgBox(msg, buttons);

        /// <summary>Shows the last error's message (Skin.ExceptionResult keeps it) without waiting</summary>
        public static void ShowErrMsgBoxAsync() => ShowErrMsgBoxAsync(Ralvero.Common.Data.Err.Common.FullMsg);

        /// <summary>Shows the error's message without waiting (the error is logged)</summary>
        public static void ShowErrMsgBoxAsync(Exception ex)
        {
            SetErr(ex);
            ShowErrMsgBoxAsync(ex.Message);
        }

        /// <summary>Shows the error box later on the main window's thread; the caller goes on at once</summary>
        public static void ShowErrMsgBoxAsync(string msg)
        {
            if (MainForm == null || MainForm.IsDisposed || !MainForm.IsHandleCreated)
            {
                ShowErrMsgBox(msg);
                return;
            }
            MainForm.BeginInvoke((System.Action)(() => ShowErrMsgBox(msg)));
        }

        public static void AddLog(string msg, bool err = false) => Log.Add(msg, err);
        public static void AddLog(string category, string msg, bool err = false) => Log.Add(category, msg, err);
        public static void AddLog(MethodBase method, string msg, bool err = false) => Log.Add(method, msg, err);
        public static void AddLog(MethodInfoLite method, string msg, bool err = false) => Log.Add(method, msg, err);
        #endregion
    }
}
