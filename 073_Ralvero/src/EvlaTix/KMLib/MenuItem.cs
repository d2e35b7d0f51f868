using System;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib.AppDashBoards;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// One entry of the viewer's menu, as a plug-in hands it in: text, what it runs, icon, order in
    /// its category, tool tip and the id the menu is shown by (ShowByMenuId).
    /// </summary>
    public class MenuItem
    {
        public string Text { get; set; }
        public Action Action { get; set; }
        public Image Icon { get; set; }
        public double Order { get; set; }
        /// <summary>The order among the cut result screen's items (Order)</summary>
        public double PriorityNo => Order;
        public MenuCategory Category { get; set; }
        public string Summary { get; set; }
        public string MenuId { get; set; }
        /// <summary>Makes the form that a dashboard shows for this menu; null when it has none</summary>
        public Func<AppDashboardSeq, Form> GetFormFunc { get; set; }
        public object Tag { get; set; }
        /// <summary>Shown among the user's favourite apps</summary>
        public bool Favorite { get; set; }

        public MenuItem(string text, Action action, Image icon, double positionIndex = 0, MenuCategory category = MenuCategory.Normal,
            string tooltip = "", string menuId = "", Func<AppDashboardSeq, Form> getFormFunc = null)
        {
            Text = text;
            Action = action;
            Icon = icon;
            Order = positionIndex;
            Category = category;
            Summary = tooltip;
            MenuId = menuId;
            GetFormFunc = getFormFunc;
        }

        /// <summary>An item of a category with its tool tip and menu id (id)</summary>
        public MenuItem(string text, Action action, Image icon, MenuCategory category, string tooltip, string id)
            : this(text, action, icon, 0, category, tooltip, id)
        {
        }

        public override string ToString() => Text;
    }

    /// <summary>The group of the viewer's menu an item is shown in</summary>
    public enum MenuCategory
    {
        None = 0,
        Normal,
        Main,
        TopMenu,
        Menu,
        User,
        Analysis,
        DataAnalyze,
        KxAnalysis,
        Statistics,
        Report,
        ViewerHistory,
        Operation,
        McOpe,
        Production,
        JOB,
        Work,
        Tool,
        Kaizen,
        Step3Row,
        Step3Row2,
        InspectionAnalysis,
        MaintenanceInspection,
        MaintenanceInProgress,
        EfDetail,
        Approval,
        Applications,
        DashboardApp,
        DashboardMng,
        FavoriteStartup,
        AI,
        Study,
        Setting,
        SettingOptimization,
        SiteConfig,
        SystemSetting,
        System,
        Terminal,
        Plugin,
        Dev,
        Close,
        機械管理,
        データ分析,
        ステータス表示_プラグイン,
        // plain misspellings and short forms of the members above
        Analyze = Analysis,
        Ana = Analysis,
        Tools = Tool,
        Stydy = Study,
        Other,
    }
}
