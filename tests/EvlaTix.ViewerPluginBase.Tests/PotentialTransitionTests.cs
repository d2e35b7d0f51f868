using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using EvlaTix.KMVL;
using EvlaTix.PotentialTransitionPlugin;
using Moq;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The improvement-potential trend (part 013) against the stand-in server started here: a month's value of a group
    /// is its machines' rows of cycle_time_history.csv added up over the machining kinds (tool, load equalization, fast
    /// tap extraction), e.g. October 2026 of mc-001 and mc-002: (100 + 50 + 20) + (40 + 0 + 0) + (200 + 0 + 10) = 420
    /// (the finish row's load equalization counts 0 as its count is set, its tap -99999 counts 0); a month without rows
    /// repeats the month before.
    /// </summary>
    [Collection("Viewer")]
    public class PotentialTransitionTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<Form> Children = new List<Form>();
        readonly List<string> Dialogs = new List<string>();

        public PotentialTransitionTests()
        {
            Server.Viewer.Setup(x => x.ServerInfo).Returns(() => Server.Service.ServerInfo);
            Server.Viewer.Setup(x => x.DocPath).Returns(Server.DataDir);
            Server.Viewer.Setup(x => x.EmptyMachineInfos).Returns(() => new MachineInfos { Service = Server.Service });
            Server.Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Children.Add);
        }

        public void Dispose() => Server.Dispose();

        static PotentialTransitionConfig Config(TransitionGroupType groupType, DateTime from, DateTime to) => new PotentialTransitionConfig
        {
            SpanStart = from,
            SpanEnd = to,
            GroupType = groupType,
            McIds = new List<string> { "mc-001", "mc-002" },
        };

        static readonly DateTime Sep = new DateTime(2026, 9, 1), Nov = new DateTime(2026, 11, 1);

        /// <summary>
        /// Shows form; runs each step once the screen has drawn a new result (a dialog is answered with its offered
        /// file; a step that draws nothing new closes the form); returns the graph's series of each result, each as
        /// its title and values.
        /// </summary>
        List<Dictionary<string, double[]>> Run(DataForm form, params Action<DataForm>[] steps)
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
                    var controls = All(dialog).ToList();
                    var save = controls.OfType<Button>().FirstOrDefault(x => x.Text.Replace("&", "") == "Save");
                    Dialogs.Add(string.Join("|", controls.OfType<Label>().Select(x => x.Text).Where(x => x != "")));
                    if (save != null) save.PerformClick(); else dialog.Close();
                    return;
                }
                if (DateTime.Now > until) { timer.Stop(); form.Close(); return; }
                // drawn: the result came in on the tick before, and the sequence is idle
                var now = form.Seq.IsBusy ? null : form.Seq.Result;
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

        /// <summary>The graph's series of groups: title and values</summary>
        static Dictionary<string, double[]> Shown(DataForm form) =>
            ((Ralvero.Common.UI.TChartEx)Find(form, "Graph")).Series.Cast<Steema.TeeChart.Styles.Series>().Where(x => x.Tag != null)
                .ToDictionary(x => x.Title, x => x.YValues.Select(y => Math.Round(y, 2)).ToArray());

        static Control Find(Form form, string name) => form.Controls.Find(name, true).Single();

        static void Handler(Form form, string name, Type argsType) =>
            typeof(DataForm).GetMethod(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance, null, new[] { typeof(object), argsType }, null)
                .Invoke(form, new object[] { null, argsType == typeof(EventArgs) ? EventArgs.Empty : Activator.CreateInstance(argsType) });

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        /// <summary>The clicked group: what a click on its area hands DoDrillDown</summary>
        static PotentialResultItem Item(DataForm form, string title)
        {
            var tag = ((Ralvero.Common.UI.TChartEx)Find(form, "Graph")).Series.Cast<Steema.TeeChart.Styles.Series>().Single(x => x.Title == title && x.Tag != null).Tag;
            return (PotentialResultItem)tag.GetType().GetProperty("ResultItem").GetValue(tag);
        }

        [Fact]
        public void The_menu_item_opens_the_trend_which_sums_the_chosen_machines_potentials_per_month_or_their_medians()
        {
            var item = Assert.Single(new PotentialTransitionPlugin.ViewerPlugin().GetMenuItems());
            item.Action();
            var form = Assert.IsType<DataForm>(Assert.Single(Children));
            Dictionary<string, double[]> medians = null;
            var shown = Run(form, f =>
            {
                ((CheckableMcSelectCtrl)Find(f, "mcSelectCtrl")).McInfos = f.Seq.Mcs.Where(x => x.McId == "mc-001" || x.McId == "mc-002").ToList();
                ((CheckableDateRangeCtrl)Find(f, "dateRangeCtrl")).SetValue(Sep, Nov);
                Handler(f, "ctl_CtlChange", typeof(EventArgs));
                Handler(f, "btnRefresh_Click", typeof(EventArgs));
            }, f =>
            {
                ((Ralvero.Common.UI.BoolBox)Find(f, "bolIsSumValue")).Value = false;
                medians = Shown(f);
                f.Close();
            });
            // no machine chosen at first: no group
            Assert.Empty(shown[0]);
            // the company's machines, September to November 2026 (the sums, then the medians 12 + 6 + 3, …)
            Assert.Equal(new[] { 210d, 420, 160 }, Assert.Single(shown[1]).Value);
            Assert.Equal(new[] { 21d, 42, 16 }, medians["Sample Works"]);
        }

        [Fact]
        public void A_click_on_a_group_shows_it_one_level_down_and_back_goes_up_again()
        {
            var seq = new TransitionSeq(Config(TransitionGroupType.Equipment, Sep, Nov));
            seq.Show();
            var form = (DataForm)Children.Single();
            var path = "";
            var shown = Run(form,
                f => f.Seq.DoDrillDown(PotentialValueType.None, Item(f, "MC-1 Vertical center")),
                f => { path = Find(f, "lblDrillDownPath").Text; f.Seq.DoDrillDown(PotentialValueType.None, Item(f, Shown(f).Single(x => x.Value[0] > 0).Key)); },
                f => f.Seq.UndoConfig());
            // the machines (mc-002 has no September row; mc-001 none in November)
            Assert.Equal(new[] { 0d, 210, 160 }, shown[0]["MC-2 Horizontal center"]);
            Assert.Equal(new[] { 210d, 210, 210 }, shown[0]["MC-1 Vertical center"]);
            // MC-1's processes: rough and finish
            Assert.Equal(new[] { new[] { 0d, 40, 40 }, new[] { 210d, 170, 170 } }, shown[1].Values.OrderBy(x => x[2]));
            Assert.Equal("Japan > Sample Works > Nagoya > B1 > Line A > MC-1 Vertical center", path);
            // the rough process's kinds of potential
            Assert.Equal(new[] { "Fast tap extraction: 30,20,20", "Load equalization: 60,50,50", "Tool potential: 120,100,100" },
                shown[2].Select(x => x.Key + ": " + string.Join(",", x.Value)).OrderBy(x => x));
            // back: the processes again
            Assert.Equal(shown[1].Values.OrderBy(x => x[2]), shown[3].Values.OrderBy(x => x[2]));
        }

        [Fact]
        public void Excel_output_writes_the_months_and_each_groups_values()
        {
            var seq = new TransitionSeq(Config(TransitionGroupType.Company, Sep, Nov));
            seq.Show();
            var file = new FileInfo(Path.Combine(Server.DataDir, "potential.xlsx"));
            // what the button writes into the file its save dialog gives
            Run((DataForm)Children.Single(), f => { ExcelSeq.Output(file, f.Seq.Result, f.Seq.Config); f.Close(); });
            using (var package = new ExcelPackage(file))
            {
                var sheet = package.Workbook.Worksheets[1];
                Assert.Equal(new[] { Sep, Sep.AddMonths(1), Nov }, new[] { 2, 3, 4 }.Select(c => DateTime.FromOADate(Convert.ToDouble(sheet.Cells[1, c].Value))));
                Assert.Equal("Sample Works", sheet.Cells[2, 1].Value);
                Assert.Equal(new[] { 210d, 420, 160 }, new[] { 2, 3, 4 }.Select(c => Convert.ToDouble(sheet.Cells[2, c].Value)));
                Assert.Equal(1, sheet.Drawings.Count);
            }
        }

        [Fact]
        public void A_share_file_opens_the_drilled_down_trend_again()
        {
            var file = Path.Combine(Server.DataDir, "potential" + KMLib.ShareConfigs.DataShareConfigBase.Extension);
            var seq = new TransitionSeq(Config(TransitionGroupType.Equipment, Sep, Nov));
            seq.Show();
            Run((DataForm)Children.Single(),
                f => f.Seq.DoDrillDown(PotentialValueType.None, Item(f, "MC-1 Vertical center")),
                // what the share button writes into the file its save dialog gives
                f => { f.Seq.Config.Write(file); f.Close(); });

            var plugin = new PotentialTransitionPlugin.ViewerPlugin();
            plugin.OpenFronShareConfig(plugin.ReadShareConfig(PotentialTransitionConfig.GUID, file));
            var shown = Run((DataForm)Children.Last());
            Assert.Equal(new[] { new[] { 0d, 40, 40 }, new[] { 210d, 170, 170 } }, shown[0].Values.OrderBy(x => x[2]));
        }

        [Fact]
        public void A_period_that_ends_before_it_starts_shows_no_graph_and_no_excel_output()
        {
            new TransitionSeq(Config(TransitionGroupType.Company, Nov, Sep)).Show();
            var shown = new List<bool>();
            Run((DataForm)Children.Single(), f =>
            {
                shown.AddRange(new[] { f.Seq.Result.IsValid, Find(f, "pnlMain").Visible, Find(f, "btnExcelOutput").Enabled });
                f.Close();
            });
            Assert.Equal(new[] { false, false, false }, shown);
        }
    }
}
