using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.EnOceanSensorInfoPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.DataSources;
using Moq;
using OfficeOpenXml;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The installed sensor list, against the stand-in server started here on 127.0.0.1</summary>
    [Collection("Viewer")]
    public class EnOceanSensorInfoTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        string DataDir => Server.DataDir;
        WebService Service => Server.Service;
        readonly List<Form> Opened = new List<Form>();

        public EnOceanSensorInfoTests()
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Server.Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Server.Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Opened.Add);
        }

        public void Dispose()
        {
            Opened.ForEach(x => x.Dispose());
            Server.Dispose();
        }

        static string[][] Rows(Form form) => ((KmDataGridView)form.Controls.Find("grid", true).Single()).Rows.Cast<DataGridViewRow>()
            .Select(r => r.Cells.Cast<DataGridViewCell>().Select(c => c.FormattedValue?.ToString()).ToArray()).ToArray();

        /// <summary>Shows the form the viewer was handed and waits for its list</summary>
        string[][] ShownRows(Form form)
        {
            form.Show();
            var until = DateTime.Now.AddSeconds(60);
            while (Rows(form).Length == 0 && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
            return Rows(form);
        }

        [Fact]
        public void The_menu_item_opens_the_list_of_the_sensors_on_the_users_machines_with_their_silence()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Installed sensors", item.Text);
            item.Action();
            var rows = ShownRows(Assert.IsAssignableFrom<MdiChildFormBase>(Opened.Single()));

            // mc-101 is another company's; the machines last wrote at 12:00 UTC on 3/10
            Assert.Equal(new[] { "Tower lamp", "Spindle power", "Coolant tank" }, rows.Select(x => x[0]));
            Assert.Equal(new[] { "Signal tower unit", "Power", "Signal tower unit" }, rows.Select(x => x[1]));
            Assert.Equal(new[] { "0.0", "2.3", "---" }, rows.Select(x => x[7]));
            Assert.Equal(new[] { "", "3 photos", "" }, rows.Select(x => x[16]));
            Assert.Equal(new[] { "", "40", "85" }, rows.Select(x => x[17]));
        }

        [Fact]
        public void A_share_file_opens_the_list_of_its_machines()
        {
            var file = Path.Combine(DataDir, "sensors.komv");
            new Config { McIds = new List<string> { "mc-002" } }.Write(file);

            var plugin = new ViewerPlugin();
            Assert.Null(plugin.ReadShareConfig("another", file));
            plugin.OpenFronShareConfig(plugin.ReadShareConfig(Config.Guid, file));

            Assert.Equal(new[] { "Coolant tank" }, ShownRows(Opened.Single()).Select(x => x[0]));
        }

        [Fact]
        public void The_history_exports_excel_output_writes_the_columns_asked_for_under_their_headers()
        {
            var file = Path.Combine(DataDir, "sensors.xlsx");
            new ViewerPlugin().ExportEnOceanSensorInfoExcel(file, new List<string> { "mc-001" }, new List<GridDisplayInfo>
            {
                new GridDisplayInfo { DisplayProperty = "clmName", Header = "Sensor" },
                new GridDisplayInfo { DisplayProperty = "clmBatteryLevel", Header = "Battery" },
                new GridDisplayInfo { DisplayProperty = "noSuchColumn", Header = "skipped" },
            });

            using (var package = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = package.Workbook.Worksheets.First();
                Assert.Equal(new object[] { "Sensor", "Battery", null }, new[] { sheet.Cells[1, 1].Value, sheet.Cells[1, 2].Value, sheet.Cells[1, 3].Value });
                Assert.Equal("Spindle power", sheet.Cells[3, 1].Value);
                Assert.Equal(40d, Convert.ToDouble(sheet.Cells[3, 2].Value));
            }
        }
    }
}
