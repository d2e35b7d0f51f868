using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMVL;
using EvlaTix.PowerTransitionPlugin;
using GalleVio.AzureDb;
using Moq;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The power trend (part 030) against the stand-in server started here: a period's value of a group is the energy
    /// (net work + stagnation in work + stagnation, kWh) of its machines' monthly rows of power_aggregates.csv, e.g.
    /// June 2026 of the Nagoya factory: (100 + 20 + 30) + (50 + 10 + 10) = 220.
    /// </summary>
    [Collection("Viewer")]
    public class PowerTransitionTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<Form> Children = new List<Form>();

        public PowerTransitionTests()
        {
            Server.Viewer.Setup(x => x.ServerInfo).Returns(() => Server.Service.ServerInfo);
            Server.Viewer.Setup(x => x.DocPath).Returns(Server.DataDir);
            Server.Viewer.Setup(x => x.EmptyMachineInfos).Returns(() => new MachineInfos { Service = Server.Service });
            Server.Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Children.Add);
        }

        public void Dispose() => Server.Dispose();

        static readonly DateTime Jun = new DateTime(2026, 6, 1), Aug = new DateTime(2026, 8, 31);

        static PowerTransitionConfig Config(TransitionGroupType groupType)
        {
            var config = new PowerTransitionConfig { AggregateType = AggregateType.Monthly, SpanStart = Jun, SpanEnd = Aug, GroupType = groupType };
            config.McIds = new List<string> { "mc-001", "mc-002", "mc-003" };
            return config;
        }

        static PowerTransitionSeq Seq(PowerTransitionForm form) =>
            (PowerTransitionSeq)typeof(PowerTransitionForm).GetProperty("Seq", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(form);

        /// <summary>
        /// Shows form; runs each step once the screen has drawn a new result (a step that draws nothing new closes the
        /// form); returns the graph's series of each result, each as its title and values.
        /// </summary>
        List<Dictionary<string, double[]>> Run(PowerTransitionForm form, params Action<PowerTransitionForm>[] steps)
        {
            var results = new List<Dictionary<string, double[]>>();
            var step = 0;
            object seen = null, ready = null;
            var until = DateTime.Now.AddSeconds(30);
            var timer = new Timer { Interval = 300 };
            timer.Tick += (s, e) =>
            {
                if (form.IsDisposed) { timer.Stop(); return; }
                foreach (var dialog in Application.OpenForms.Cast<Form>().Where(x => x != form && x.Visible && !Children.Contains(x)).ToList())
                {
                    Dialogs.Add(string.Join("|", All(dialog).OfType<Label>().Select(x => x.Text).Where(x => x != "")));
                    dialog.Close();
                    return;
                }
                if (DateTime.Now > until) { timer.Stop(); form.Close(); return; }
                // drawn: the result came in on the tick before, and the sequence is idle
                var now = Seq(form).IsBusy ? null : Seq(form).Result;
                var drawn = now != null && now != seen && now == ready;
                ready = now;
                if (!drawn) return;
                seen = now;
                results.Add(Shown(form));
                if (step < steps.Length) steps[step++](form);
                else { timer.Stop(); form.Close(); }
            };
            timer.Start();
            Application.Run(form);
            return results;
        }

        readonly List<string> Dialogs = new List<string>();

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        /// <summary>The graph's series of groups: title and values</summary>
        static Dictionary<string, double[]> Shown(PowerTransitionForm form) =>
            form.Graph.Series.Cast<Steema.TeeChart.Styles.Series>().Where(x => x.Tag != null)
                .ToDictionary(x => x.Title, x => x.YValues.Select(y => Math.Round(y, 2)).ToArray());

        static PowerTransitionResultItem Item(PowerTransitionForm form, string title) =>
            (PowerTransitionResultItem)form.Graph.Series.Cast<Steema.TeeChart.Styles.Series>().Single(x => x.Title == title && x.Tag != null).Tag;

        [Fact]
        public void The_menu_item_opens_the_trend_which_sums_the_chosen_machines_energy_per_month()
        {
            var item = Assert.Single(new PowerTransitionPlugin.ViewerPlugin().GetMenuItems());
            item.Action();
            var form = Assert.IsType<PowerTransitionForm>(Assert.Single(Children));
            var shown = Run(form, f =>
            {
                var seq = Seq(f);
                seq.SelectedMcs = seq.Mcs;
                seq.Config.AggregateType = AggregateType.Monthly;
                (seq.Config.SpanStart, seq.Config.SpanEnd) = (Jun, Aug);
                seq.RefreshAsync(doClear: true);
            });
            // no machine chosen at first: no group; then the factory's: June (100 + 20 + 30) + (50 + 10 + 10), July 180 + 40, August 90
            Assert.Empty(shown[0]);
            Assert.Equal(new[] { 220d, 220, 90 }, shown[1]["Nagoya"]);
        }

        [Fact]
        public void A_click_on_a_group_shows_its_machines_one_level_down_and_back_goes_up_again()
        {
            new PowerTransitionSeq(Config(TransitionGroupType.Company)).Show();
            var shown = Run((PowerTransitionForm)Children.Single(),
                f => Seq(f).DoDrillDown(Item(f, "B1")),
                f => Seq(f).DoDrillDown(Item(f, "Line A")),
                f => Seq(f).DoDrillDown(Item(f, "MC-1 Vertical center")),
                f => Seq(f).UndoConfig());
            // the buildings, B1's lines, line A's machines, MC-1's operation types, then the machines again
            Assert.Equal(new[] { 0d, 40, 0 }, shown[0]["B2"]);
            Assert.Equal(new[] { 220d, 180, 90 }, shown[1]["Line A"]);
            Assert.Equal(new[] { 150d, 180, 0 }, shown[2]["MC-1 Vertical center"]);
            Assert.Equal(new[] { 70d, 0, 90 }, shown[2]["MC-2 Horizontal center"]);
            Assert.Equal(new[] { "100,120,0", "20,20,0", "30,40,0" }, shown[3].Values.Select(x => string.Join(",", x)).OrderBy(x => x));
            Assert.Equal(shown[2], shown[4]);
        }

        [Fact]
        public void Excel_output_writes_the_energy_and_the_co2_and_price_sheets_turned_on()
        {
            var config = Config(TransitionGroupType.Country);
            config.Co2Emission.IsEnabled = true;
            config.Co2Emission.Coefficient = 0.5;
            new PowerTransitionSeq(config).Show();
            var file = new FileInfo(Path.Combine(Server.DataDir, "power.xlsx"));
            // what the button writes into the file its save dialog gives
            Run((PowerTransitionForm)Children.Single(), f => { PowerTransitionExcel.WriteExcel(file, false, Seq(f).Result); f.Close(); });
            using (var package = new ExcelPackage(file))
            {
                var sheets = package.Workbook.Worksheets;
                Assert.Equal(2, sheets.Count);
                Assert.Equal("Nagoya", sheets[1].Cells[2, 1].Value);
                Assert.Equal(new[] { 220d, 220, 90 }, new[] { 2, 3, 4 }.Select(c => Convert.ToDouble(sheets[1].Cells[2, c].Value)));
                // the CO2 sheet: the energy times the coefficient
                Assert.Equal(new[] { 110d, 110, 45 }, new[] { 2, 3, 4 }.Select(c => Convert.ToDouble(sheets[2].Cells[2, c].Value)));
            }
        }

        [Fact]
        public void A_share_file_opens_the_trend_with_its_settings()
        {
            var file = Path.Combine(Server.DataDir, "power" + KMLib.ShareConfigs.DataShareConfigBase.Extension);
            // what the share button writes into the file its save dialog gives
            Config(TransitionGroupType.McName).Write(file);
            var plugin = new PowerTransitionPlugin.ViewerPlugin();
            plugin.OpenFronShareConfig(plugin.ReadShareConfig(PowerTransitionConfig.GUID, file));
            var shown = Run((PowerTransitionForm)Children.Single());
            Assert.Equal(new[] { 0d, 40, 0 }, shown[0]["Welder 1"]);
        }
    }
}
