using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using EvlaTix.WorkEnvironmentAndonPlugin.Forms;
using GalleVio.SqlServerModel;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    /// <summary>
    /// The work-environment andon: the thermometers (EnOcean temperature/humidity sensors) of the machines chosen,
    /// each with today's sensor data (SensorDataResult) and its latest WBGT, the one selected, and the floor plans of
    /// the map. The machines chosen are kept in the plug-in's AppValues.
    /// </summary>
    internal class AndonSeq
    {
        private Config Config => ViewerPlugin.Config;
        public AndonForm Form { get; private set; }

        /// <summary>The day shown (today, read again after midnight)</summary>
        public DateTime DateOnly { get; private set; }
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();
        public List<EnOceanSensorInfo> Infos { get; private set; } = new List<EnOceanSensorInfo>();
        public Dictionary<string, SensorDataResult> SensorDatas { get; private set; } = new Dictionary<string, SensorDataResult>();
        public EnOceanSensorInfo SelectedInfo { get; private set; } = new EnOceanSensorInfo();
        public bool HasSelected => Infos.Contains(SelectedInfo);
        public EnOceanSensorInfo SelectedAndonInfo => GetAndonInfo(SelectedInfo);
        public List<GalleVio.FloorPlanInfo> FloorPlans { get; private set; } = new List<GalleVio.FloorPlanInfo>();

        private List<string> McIds
        {
            get => Config.AppValues.Get(this, nameof(McIds), "").Split(',').Where(x => x != "").ToList();
            set => Config.AppValues.Set(this, nameof(McIds), value.JoinStr(","));
        }

        public void Show()
        {
            Refresh();
            Form = new AndonForm(this);
            Program.Viewer.AddChildForm(Form);
            RefreshFloorPlansAsync();
        }

        /// <summary>Reads the thermometers of the machines chosen and their sensor data of today</summary>
        public void Refresh()
        {
            var all = Program.Viewer.GetMachineInfosAndRefresh();
            Mcs = all.Where(x => McIds.Contains(x.McId)).ToList();
            Infos = Mcs.Count == 0 ? new List<EnOceanSensorInfo>() : Program.Viewer.Service.GetEnOceanSensorInfos(Mcs.Select(x => x.McId).ToList())
                .Where(x => x.Type == EnOceanSensorType.Thermometer).OrderBy(x => x.McId).ThenBy(x => x.Name).ToList();
            Validate();
        }

        /// <summary>
        /// Reads today's sensor data again (the refresh timer's step) and keeps the selection on a thermometer shown,
        /// the first when the one selected is gone.
        /// </summary>
        public void Validate()
        {
            DateOnly = DateTime.Today;
            SensorDatas = Infos.ToDictionary(x => x.Id, x => new SensorDataResult(Mcs.First(m => m.McId == x.McId), x.DeviceId, DateOnly));
            SelectedInfo = Infos.FirstOrDefault(x => x.Id == SelectedInfo.Id) ?? Infos.FirstOrDefault() ?? new EnOceanSensorInfo();
        }

        /// <summary>The sensor's place on the map (its position as the server keeps it)</summary>
        public EnOceanSensorInfo GetAndonInfo(EnOceanSensorInfo info) => info;

        /// <summary>What the marker and the views show of a thermometer: its name and latest WBGT (empty for none)</summary>
        public (string Name, WbgtInfo Wbgt) DisplayInfo(EnOceanSensorInfo info)
        {
            if (info == null) return ("", new WbgtInfo());
            return (info.Name, SensorDatas.ValueOrDefault(info.Id)?.LatestWbgtInfo ?? new WbgtInfo());
        }

        public void SetSelectedInfo(EnOceanSensorInfo info)
        {
            SelectedInfo = info;
            Form?.Draw(false);
        }

        /// <summary>Lets the user choose the machines whose thermometers are shown; none with a thermometer is refused</summary>
        public bool SelectMcs(IWin32Window owner)
        {
            var all = Program.Viewer.GetMachineInfosAndRefresh();
            var selects = all.SelectItems(owner, all.Where(x => McIds.Contains(x.McId)).ToList());
            if (selects.Count == 0) return false;
            var sensors = Program.Viewer.Service.GetEnOceanSensorInfos(selects.Select(x => x.McId).ToList());
            if (sensors.Any(x => x.Type == EnOceanSensorType.Thermometer).Not())
            {
                Ralvero.Common.UI.MsgBox.Show(ResStr(1));
                return false;
            }
            McIds = selects.Select(x => x.McId).ToList();
            Refresh();
            return true;
        }

        /// <summary>The thermometer's menu on the map: edit its position, open its machine's sensor data of the day</summary>
        public void ShowMenu(EnOceanSensorInfo info)
        {
            var menu = new ContextMenuStrip();
            menu.Items.Add(ResStr(2), null, (s, e) =>
            {
                Program.Viewer.EditEnOceanSensorPosition(Form, info, Form.MapZoom, Form.MapType);
                Refresh();
                Form.Draw(false);
            });
            menu.Items.Add(ResStr(3), null, (s, e) => Program.Viewer.ShowEnOceanSensorData(Mcs.First(x => x.McId == info.McId), DateOnly));
            menu.Closed += (s, e) => menu.BeginInvoke(menu.Dispose);
            menu.Show(Cursor.Position);
        }

        /// <summary>Reads the floor plans about the thermometers' places, then draws the map again</summary>
        public async void RefreshFloorPlansAsync()
        {
            var latlngs = Infos.Select(x => x.LatLng).ToList();
            try
            {
                FloorPlans = await Task.Run(() => Program.Viewer.Service.GetFloorPlanInfos(false, latlngs));
                Form?.Draw(false);
            }
            catch (Exception ex)
            {
                Program.AddLog(ex.Message);
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AndonSeq), no);
    }
}
