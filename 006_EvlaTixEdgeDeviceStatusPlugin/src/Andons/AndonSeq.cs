using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using GalleVio;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.EdgeDeviceStatusPlugin.Andons
{
    /// <summary>
    /// The edge-device andon: the devices asked for, where each stands (the server's device
    /// locations), which one is selected, and the floor plans around them; AndonForm draws it.
    /// </summary>
    public class AndonSeq
    {
        /// <summary>Every device the server lists that is in use (those the andon may show)</summary>
        public List<EdgeDeviceMngInfo> AllInfos { get; private set; } = new List<EdgeDeviceMngInfo>();

        /// <summary>The devices shown, in the order of their marker numbers</summary>
        public List<EdgeDeviceMngInfo> Infos { get; private set; } = new List<EdgeDeviceMngInfo>();

        public EdgeDeviceMngInfo SelectedInfo { get; private set; } = new EdgeDeviceMngInfo();

        public bool HasSelected => Infos.Contains(SelectedInfo);

        public EdgeDeviceAndonInfo SelectedAndonInfo => GetAndonInfo(SelectedInfo);

        public List<FloorPlanInfo> FloorPlans { get; private set; } = new List<FloorPlanInfo>();

        Dictionary<string, LatLng> Locations { get; set; } = new Dictionary<string, LatLng>();

        /// <summary>Redraws the board (its form's Draw) once it is open</summary>
        Action Redraw { get; set; } = () => { };

        /// <summary>Opens the andon of the given devices; none of them in use is an error</summary>
        public void Show(List<string> edgeDeviceIds)
        {
            Load(edgeDeviceIds);
            if (Infos.Any().Not()) ThrowException(ResStr(1));
            OpenForm();
        }

        // Apart from Show, so that Show's check runs where the form's WPF hosts cannot load (Mono)
        [MethodImpl(MethodImplOptions.NoInlining)]
        void OpenForm()
        {
            var form = new AndonForm(this);
            Redraw = form.Draw;
            Viewer.AddChildForm(form);
        }

        /// <summary>Reads the devices, their locations and the floor plans around them</summary>
        public void Load(List<string> edgeDeviceIds)
        {
            AllInfos = Service.GetEdgeDeviceMngInfoList().Where(x => x.DeviceDisused.Not()).ToList();
            SetInfos(AllInfos.Where(x => edgeDeviceIds.Contains(x.Id)).ToList());
        }

        void SetInfos(List<EdgeDeviceMngInfo> infos)
        {
            Infos = infos;
            Locations = Service.GetEdgeDeviceLocations(Infos.ToList(x => x.Id));
            RefreshFloorPlans();
        }

        void RefreshFloorPlans()
            => FloorPlans = Service.GetFloorPlanInfos(true, Infos.Select(x => GetAndonInfo(x).LatLng).ToList());

        /// <summary>Reads the floor plans again (after they were edited), then redraws</summary>
        public async void RefreshFloorPlansAsync()
        {
            await Task.Run(() => RefreshFloorPlans());
            Redraw();
        }

        public EdgeDeviceAndonInfo GetAndonInfo(EdgeDeviceMngInfo info)
            => new EdgeDeviceAndonInfo { Info = info, LatLng = Locations.ValueOrDefault(info.Id) ?? new LatLng() };

        /// <summary>Keeps a device of the board selected: the first one when the selected one is gone</summary>
        public void Validate()
        {
            if (HasSelected.Not()) SelectedInfo = Infos.FirstOrDefault() ?? new EdgeDeviceMngInfo();
        }

        public void SetSelectedInfo(EdgeDeviceMngInfo info)
        {
            SelectedInfo = info;
            Redraw();
        }

        /// <summary>The device's menu: its settings in the viewer's edge-device management</summary>
        public void ShowMenu(EdgeDeviceMngInfo info)
        {
            var items = new List<KmSelectFormItem<Action>>
            {
                new KmSelectFormItem<Action>(ViewerPlugin.ResStr.Get("StatusSeq", 2), () => Viewer.ShowManageEdgeDeviceForm(info.RunningPcName), Properties.Resources.ManageEdgeDevice),
            };
            new KmContextMenu(items).ShowDropDown(true);
        }

        /// <summary>Lets the user check the devices to show (at least one)</summary>
        public void Select(IWin32Window owner)
        {
            var selected = AllInfos.Exclude(Infos, owner, int.MaxValue).IfFailThenCancel();
            if (selected.Any().Not()) ThrowException(ResStr(3));
            SetInfos(selected);
            Toast.Show(ResStr(2));
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AndonSeq), no);
    }
}
