/*
 * Registers the vendor code screen with the viewer. GetMenuItems offers one menu entry only when
 * the server reports accessible machines. Choosing that entry opens VenderCodeForm through
 * ShowDialogAndDispose. Init and Term do no work and return true.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.VenderCodePlugin.Forms;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;


namespace EvlaTix.VenderCodePlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            // Returning null instead of a list means no menu entry is added.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not())
                return null;

            return new List<MenuItem>
            {
                new MenuItem(ResStr2(1), ShowForm,
                Properties.Resources.VenderCode,
                200d, MenuCategory.機械管理,
                ResStr2(2), MenuId),
            };
        }



        /// <summary>
        /// Assembly name plus a fixed suffix.
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "VenderCode";
        public static string AppName { get; } = "VenderCode";
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
        /// <summary>
        /// Looks up strings keyed by this class's name and a number.
        /// </summary>
        static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);



        public override bool Init() => true;
        public override bool Term() => true;

        
        void ShowForm()
        {
            new VenderCodeForm().ShowDialogAndDispose();
        }
    }
}
