using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.VenderCodePlugin;
using EvlaTix.VenderCodePlugin.Forms;
using EvlaTix.VenderCodePlugin.ViewModels;
using GalleVio;
using GalleVio.SqlServerModel;
using Moq;
using Ralvero.Common;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The vendor code table (part 032) against the stand-in server started here on 127.0.0.1</summary>
    [Collection("Viewer")]
    public class VenderCodeTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        WebService Service => Server.Service;
        string DataDir => Server.DataDir;

        public VenderCodeTests()
        {
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.Service).Returns(Service);
            viewer.Setup(x => x.ServerInfo).Returns(() => Service.ServerInfo);
            PluginJobTest.LogInViewer(viewer, DataDir, Server.Address);
            viewer.Setup(x => x.GetMachineInfos(false)).Returns(() =>
            {
                var mcs = new MachineInfos { Service = Service };
                mcs.Refresh(false);
                return mcs;
            });
            KMVL.Program.Viewer = viewer.Object;
            ResString.Language = "EN";
        }

        public void Dispose()
        {
            KMVL.Program.Viewer = null;
            KMV.Program.Service.Dispose();
            Server.Dispose();
        }

        VenderCodeViewModel Loaded()
        {
            var vm = new VenderCodeViewModel();
            vm.Init();
            return vm;
        }

        [Fact]
        public void The_menu_item_opens_the_table_with_the_companys_codes_sorted_and_their_typical_machines_drawn_from_the_location()
        {
            var item = Assert.Single(new ViewerPlugin().GetMenuItems());
            Assert.Equal(ViewerPlugin.MenuId, item.MenuId);

            var rows = new List<string>();
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.OfType<VenderCodeForm>().FirstOrDefault();
                var dgv = form?.Controls.Find("dgv", true).OfType<DataGridView>().First();
                if (dgv == null || dgv.RowCount < 2) return;
                timer.Stop();
                rows.AddRange(dgv.Rows.Cast<DataGridViewRow>().Select(r => string.Join("|", r.Cells.Cast<DataGridViewCell>().Select(c => c.FormattedValue))));
                form.Close();
            };
            timer.Start();
            item.Action();

            // visitor's U-900 belongs to another company
            Assert.Equal(new[] { "V-100|Company|Japan|Sample Works|", "V-200|Factory|Japan|Sample Works|Nagoya" }, rows);
            // the enabled machines of Sample Works in Japan (mc-004 is disabled)
            var vm = Loaded();
            Assert.All(vm.VenderCodeMng, x => Assert.Equal(new[] { "mc-001", "mc-002", "mc-003", "mc-005" }, x.Value.TypicalMcIds.OrderBy(id => id)));
        }

        [Fact]
        public void An_added_code_is_saved_and_read_back_and_a_lower_case_code_is_refused_with_its_message()
        {
            var vm = Loaded();
            vm.Add();
            var added = vm.VenderCodeMng.Last();
            added.VenderCode = "v-300";
            added.McLocationCategoryType = McLocationCategoryType.Company;
            added.Country = "Japan";
            added.Company = "Sample Works";
            Assert.Equal((false, "Some rows have errors. Correct the marked cells."), vm.GetValidatedMessage());
            Assert.NotEmpty(added.GetError(nameof(VenderCodeInfoSetting.VenderCode)));

            added.VenderCode = "V-300";
            Assert.Equal((true, ""), vm.GetValidatedMessage());
            Assert.True(vm.IsChanged());
            vm.Update();

            var back = Loaded().VenderCodeMng.Single(x => x.VenderCode == "V-300");
            Assert.Equal(("admin", McLocationCategoryType.Company, "Japan", "Sample Works"), (back.Value.UserId, back.McLocationCategoryType, back.Country, back.Company));
            Assert.Equal(4, back.Value.TypicalMcIds.Count);
            Assert.Contains("U-900", File.ReadAllText(Path.Combine(DataDir, "vender_codes.csv")));
        }

        [Fact]
        public void Sorting_by_the_same_column_again_reverses_the_order()
        {
            var vm = Loaded();
            vm.Sort(nameof(VenderCodeInfo.VenderCode));
            Assert.Equal(new[] { "V-200", "V-100" }, vm.VenderCodeMng.Select(x => x.VenderCode));
            vm.Sort(nameof(VenderCodeInfo.VenderCode));
            Assert.Equal(new[] { "V-100", "V-200" }, vm.VenderCodeMng.Select(x => x.VenderCode));
        }

        [Fact]
        public void Codes_loaded_in_the_servers_order_count_as_unchanged()
        {
            // the server keeps V-200 before V-100; the rows show them sorted
            Assert.False(Loaded().IsChanged());
        }

        [Fact]
        public void The_excel_output_is_read_back_with_the_level_taken_from_the_factory_and_another_sheet_is_refused()
        {
            var vm = Loaded();
            var file = new FileInfo(Path.Combine(DataDir, "codes.xlsx"));
            VenderCodeExcel.Write(file, vm.VenderCodeMng.Values);

            var read = VenderCodeExcel.Read(file);
            Assert.Equal(new[] { ("V-100", McLocationCategoryType.Company, "Sample Works", ""), ("V-200", McLocationCategoryType.Factory, "Sample Works", "Nagoya") },
                read.Select(x => (x.VenderCode, x.McLocationCategoryType, x.Company, x.Factory)));

            using (var package = new OfficeOpenXml.ExcelPackage(file))
            {
                package.Workbook.Worksheets.First().Cells[1, 1].Value = "Code";
                package.Save();
            }
            var error = Assert.ThrowsAny<Exception>(() => VenderCodeExcel.Read(file));
            Assert.Contains("not a vendor code sheet", error.ToString());
        }
    }
}
