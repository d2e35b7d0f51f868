/*
 * Plugs the sensor data feature into the viewer: it offers a menu entry, opens DataSeq windows for
 * a given machine and day or from a shared config, writes Excel output and reports whether data
 * exists for a list of operations. Each entry point first checks EnOceanSensorDataSupport and does
 * nothing, or returns false, when the viewer has disabled this feature's menu id. The static
 * Config is the plugin-wide settings object that DataSeq instances copy from and save back into.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem>? GetMenuItems()
        {
            // With no accessible machine, no menu item is offered.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not())
            {
                return null;
            }
            return new List<MenuItem>
            {
                new(ResStr2(1), () =>
                {
                    // The menu opens a window with default settings and does not load data until
                    // Refresh is called.
                    new DataSeq().Show();
                }, Properties.Resources.EnOceanSensorData, 65, MenuCategory.Normal, ResStr2(2), menuId: MenuId),
            };
        }

        /// <summary>
        /// Built from the assembly name, and checked against the viewer's disabled menu ids to
        /// decide support.
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "EnOceanSensorData";

        public override bool Init()
        {
            return true;
        }

        public override bool Term()
        {
            return true;
        }

        internal static Config Config { get; } = new();

        public override ConfigBase GetConfig()
        {
            return Config;
        }

        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        public static ResString ResStr { get; } = new(Resources.CommonResString.ResourceManager);

        /// <summary>
        /// False whenever the viewer lists MenuId among its disabled menus.
        /// </summary>
        public override bool EnOceanSensorDataSupport => Program.Viewer.DisableAppMenuIds.Contains(MenuId).Not();

        public override void ShowEnOceanSensorData(MachineInfo mcInfo, DateTime dateOnly)
        {
            if (EnOceanSensorDataSupport.Not())
            {
                return;
            }
            EnOceanSensorDataSupport.IfFalseThenException();
            var dataSeq = new DataSeq(mcInfo.McId, dateOnly);
            dataSeq.Show();
            // The window is shown before loading, and Refresh then runs through Skin.Async.
            Skin.Async(dataSeq.Refresh);
        }

        public override void WriteEnOceanSensorDataExcels(List<(MachineInfo mcInfo, DateTime dateOnly)> targets)
        {
            if (EnOceanSensorDataSupport.Not())
            {
                return;
            }
            DataExcels.Write(targets);
        }

        public override bool GetEnOceanSensorDataEnable(List<KMLib.Operation.Operation>? ops)
        {
            if (EnOceanSensorDataSupport.Not())
            {
                return false;
            }
            return DataResult.GetEnable(ops);
        }

        public override DataShareConfigBase? ReadShareConfig(string configGuid, string filePath)
        {
            // Only a share config with this exact id is read as a DataConfig; any other id gives
            // null.
            if (configGuid != "9444FB28-DF4C-465F-948E-8FBDA101C774")
            {
                return null;
            }
            var config = new DataConfig();
            config.Read(filePath);
            return config;
        }

        public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
        {
            // Share configs of any other type are ignored.
            if (shareConfig is not DataConfig config)
            {
                return;
            }
            var dataSeq = new DataSeq(config);
            dataSeq.Show();
            Skin.Async(dataSeq.Refresh);
        }
    }
}
