using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Forms;
using GalleVio.SqlServerModel;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The viewer's map position editors (PositionEditForm), opened through the viewer's hooks as the andons and the sensor info call them</summary>
    public class PositionEditTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public PositionEditTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static T Find<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        /// <summary>
        /// Runs the hook, which shows the editor as a dialog, and plays the steps on it one by one (each after the
        /// last has returned); then closes it. Returns the texts of the message boxes shown on the way.
        /// </summary>
        List<string> Edit(Action<IWin32Window> hook, params Action<Form>[] steps)
        {
            HistoryDataSearchTests.ShowMainForm();
            var messages = new List<string>();
            var queue = new Queue<Action<Form>>(steps);
            var ticks = 0;
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                var open = Application.OpenForms.OfType<Form>().Where(x => x.Visible).ToList();
                var box = open.FirstOrDefault(x => x is IMsgBoxForm);
                if (box != null)
                {
                    messages.Add(string.Join(" ", box.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(x.Controls.Cast<Control>())).Select(x => x.Text)));
                    box.Close();
                    return;
                }
                var form = open.OfType<PositionEditForm>().FirstOrDefault();
                if (form == null) return;
                if (++ticks > 50 || queue.Count == 0) { form.Close(); return; }
                var step = queue.Dequeue();
                form.BeginInvoke(new System.Action(() => step(form)));
            };
            timer.Start();
            try { hook(Program.MainForm); }
            finally { timer.Dispose(); }
            Assert.Empty(queue);
            return messages;
        }

        static Action<Form> Type(double lat, double lng) => form =>
        {
            Find<TextBox>(form, "txtLat").Text = lat.ToString(System.Globalization.CultureInfo.InvariantCulture);
            Find<TextBox>(form, "txtLng").Text = lng.ToString(System.Globalization.CultureInfo.InvariantCulture);
        };

        static Action<Form> Click(string name) => form => Find<Button>(form, name).PerformClick();

        [Fact]
        public void A_machines_pin_is_registered_where_typed_read_back_and_deleted()
        {
            Fx.Start();
            var mc = MachineInfo.FromInfoKey(Program.Service.GetAllMcInfosAndFullAccessMcIds().myCompany.Single(x => x.McId == "mc-003"));
            LatLng stored = null;
            string shownName = null;
            Edit(owner => KMVL.Program.Viewer.ShowMcPositionEditForm(owner, mc, 15, MapType.RoadMap),
                form => shownName = Find<TextBox>(form, "txtName").Text,
                Type(35.2001, 136.9002), Click("btnRegister"),
                form => stored = Program.Service.GetPinLocationByMcId(new List<string> { "mc-003" }).Single().LatLng,
                Click("btnDelete"));

            Assert.Equal(mc.McStr(","), shownName);
            Assert.Equal(35.2001, stored.Lat, 6);
            Assert.Equal(136.9002, stored.Lng, 6);
            Assert.Empty(Program.Service.GetPinLocationByMcId(new List<string> { "mc-003" }));
        }

        [Fact]
        public void An_edge_devices_stored_position_is_shown_and_a_new_one_set()
        {
            Fx.Start();
            var info = Program.Service.GetEdgeDeviceMngInfoList().Single(x => x.Id == "dev-001");
            string shown = null;
            Edit(owner => KMVL.Program.Viewer.EditEdgeDevicePosition((Form)owner, info, 15, MapType.RoadMap),
                form => shown = Find<TextBox>(form, "txtLat").Text + "," + Find<TextBox>(form, "txtLng").Text,
                Type(35.18, 136.89), Click("btnRegister"));

            Assert.Equal("35.17,136.88", shown);
            var read = Program.Service.GetEdgeDeviceLocations(new List<string> { "dev-001" })["dev-001"];
            Assert.Equal((35.18, 136.89), (read.Lat, read.Lng));
        }

        [Fact]
        public void A_sensors_position_is_set_and_read_back()
        {
            Fx.Start();
            var sensor = Program.Service.GetEnOceanSensorInfos(new List<string> { "mc-001" }).First();
            Edit(owner => KMVL.Program.Viewer.EditEnOceanSensorPosition((Form)owner, sensor, 15, MapType.RoadMap),
                Type(35.19, 136.87), Click("btnRegister"));

            var read = Program.Service.GetEnOceanSensorLocations(new List<string> { sensor.Id })[sensor.Id];
            Assert.Equal((35.19, 136.87), (read.Lat, read.Lng));
        }

        [Fact]
        public void A_sensor_without_a_device_id_has_no_target_and_registering_says_so()
        {
            Fx.Start();
            var sensor = new EnOceanSensorInfo { McId = "mc-001", Name = "Unpaired" };
            var messages = Edit(owner => KMVL.Program.Viewer.EditEnOceanSensorPosition((Form)owner, sensor, 15, MapType.RoadMap),
                Type(35.19, 136.87), Click("btnRegister"));

            Assert.Contains(messages, x => x.Contains(Program.ResStr.Get("PositionEditForm", 8)));
            Assert.Empty(Program.Service.GetEnOceanSensorLocations(new List<string> { sensor.Id }));
        }
    }
}
