using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.EnOceanSensorInfoPlugin
{
    /// <summary>
    /// The installed sensor list: the sensors of the chosen machines (all the user's machines when
    /// none is chosen), read from the server by Refresh.
    /// </summary>
    public class InfoSeq
    {
        public InfoSeq() : this(new Config())
        {
        }

        public InfoSeq(Config config)
        {
            Config = config;
        }

        public Config Config { get; }
        public IMachineInfos Mcs => Viewer.MachineInfos;
        public List<MachineInfo> SelectedMcs
        {
            get => Mcs.GetItemsFromId(Config.McIds);
            set => Config.McIds = value.Select(x => x.McId).ToList();
        }
        public List<InfoResult> Results { get; private set; } = new List<InfoResult>();

        public void Refresh()
        {
            var mcs = Config.McIds.Any() ? SelectedMcs : Mcs.ToList();
            var sensors = Viewer.Service.GetEnOceanSensorInfos(mcs.Select(x => x.McId).ToList());
            Results = sensors.Join(mcs, x => x.McId, x => x.McId, (sensor, mc) => new InfoResult(sensor, mc)).ToList();
        }

        public void Show()
        {
            Viewer.AddChildForm(new InfoForm(this));
        }

        /// <summary>The row's menu: the machine's sensor data of today, and the sensor's place on the map</summary>
        public void ShowMenu(Form owner, InfoResult info)
        {
            var menu = new ContextMenuStrip();
            menu.Items.Add(ResStr(1), null, (s, e) => Viewer.ShowEnOceanSensorData(info.McInfo, System.DateTime.Today));
            menu.Items.Add(ResStr(2), null, (s, e) => Viewer.EditEnOceanSensorPosition(owner, info.SensorInfo, 10, MapType.RoadMap));
            menu.Show(Cursor.Position);
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get("InfoSeq", no);
    }
}
