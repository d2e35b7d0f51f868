/*
 * Plugin entry point for the viewer base class. Init and Term do nothing and report success, and
 * GetMenuItems returns null. The static ResStr wraps the CommonResString resource manager for the
 * message lookups used here and in Seq.
 */
using System.Collections.Generic;

namespace EvlaTix.GetDetailDataForMaintenancePlugin
{
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using KMLib;

    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new(Resources.CommonResString.ResourceManager);

        /// <summary>
        /// Combines the assembly name from Name with a fixed suffix.
        /// </summary>
        public string MenuId => Name + "GetDetailDataForMaintenance";

        public override string Name => TypeMixIn.GetAssemblyName(GetType());

        public override IList<MenuItem> GetMenuItems()
        {
            return null;
        }

        public override bool Init()
        {
            return true;
        }

        public override bool Term()
        {
            return true;
        }
        private void ShowForm()
        {
            Seq.ShowConfigFrm();
        }

        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
