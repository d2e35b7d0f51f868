using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.MailNotifications
{
    /// <summary>
    /// Plug-in entry point: the menu item that opens the mail notification settings (MailNotification.Show).
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        internal static string MenuId => nameof(MailNotifications);

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            return new List<MenuItem>()
            {
                new MenuItem(ResStr2(1), MailNotification.Show, Properties.Resources.MailNotification, 5300d, MenuCategory.Setting, ResStr2(2), MenuId),
            };
        }

        public override bool Init() => true;

        public override bool Term() => true;

        static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
