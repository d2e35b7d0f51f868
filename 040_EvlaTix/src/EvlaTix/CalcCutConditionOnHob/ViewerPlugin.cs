/*
 * Plugin entry point that registers one menu item opening the hob cutting-condition form. It also
 * holds the resource string table that the other classes read through ViewerPlugin.ResStr, each
 * under its own section name. Init and Term always succeed, and no configuration object is
 * provided. ShowCalcHobCondition lets the host open the form with a preset configuration.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Work;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using EvlaTix.CalcCutConditionOnHob.Properties;
using EvlaTix.KMVL;

namespace EvlaTix.CalcCutConditionOnHob {

    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase {


        // Resource String File Instance
        public static ResString ResStr { get; }
            = new ResString(Resources.CommonResString.ResourceManager);

        public override bool Init() {
            return true;
        }

        public override bool Term() {
            return true;
        }

        /// <summary>
        /// Returns null, meaning the plugin offers no configuration object.
        /// </summary>
        public override ConfigBase GetConfig() {
            return null;
        }

        /// <summary>
        /// Passed as the menu item's menuId. Changing it gives the menu item a different identity.
        /// </summary>
        public static string MenuId { get; } = "D9E17D17-349A-471F-8DD1-7957332A90F8";
        public override string Name {
            get {
                // The plugin name is taken from the assembly name, not a fixed string.
                return Ralvero.Common.Data.TypeMixIn.GetAssemblyName(GetType());
            }
        }

        /// <summary>
        /// Caption and tooltip come from resource strings 1 and 2 in the ViewerPlugin section.
        /// </summary>
        public override IList<EvlaTix.KMLib.MenuItem> GetMenuItems() {
            return new List<MenuItem>() {
                new MenuItem(
                    ResStr2(1),
                    ShowForm,
                    Properties.Resources.CalcCutConditionOnHob_Menu,
                    5000,
                    menuId: MenuId,
                    tooltip:ResStr2(2))
            };
        }
        private void ShowForm() {
            CalcHobConditionSeq.ShowForm();
        }
        /// <summary>
        /// Reads from this class's own section of the same table that the other classes use.
        /// </summary>
        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        /// <summary>
        /// Unlike the menu path, this entry passes the caller's configuration on to the form.
        /// </summary>
        public override void ShowCalcHobCondition(CalcHobConditionOpenConfig config) {
            CalcHobConditionSeq.ShowFormWithConfig(config);
        }
    }
}
