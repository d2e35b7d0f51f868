using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.KMLib
{
    /// <summary>The viewer's MDI main window, as plug-ins use it</summary>
    public interface IViewerMainForm
    {
        /// <summary>Brings the open child form of type T to the front; false when none is open</summary>
        bool ActivateMdiChild<T>() where T : Form;
        /// <summary>The open child form of type T, or null</summary>
        T GetMdiChild<T>() where T : Form;
        /// <summary>Every item of the menu</summary>
        List<MenuItem> GetMenuItems();
        /// <summary>The menu's items of these menu ids, by menu id</summary>
        Dictionary<string, MenuItem> GetMenuItems(IEnumerable<string> appIds);
        /// <summary>Replaces the menu's dashboard apps</summary>
        void RefreshAppDashboardItems(List<MenuItem> menuItems);
        /// <summary>Takes the dashboard app off the favourites</summary>
        void RemoveFavoriteApp(string dashboardId);
        /// <summary>True while the pinned forms of the last session are being opened</summary>
        bool PinnedFormLoading { get; }
        /// <summary>True once the window is closing</summary>
        bool FormCloseFlag { get; }
        /// <summary>The open child forms</summary>
        List<Form> ActiveMdiChildren { get; }
    }
}
