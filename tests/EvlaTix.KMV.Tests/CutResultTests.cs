using System;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.Ctrls;
using Steema.TeeChart.Styles;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The cut results: the stand-in's cut-result file of mc-001's process of 2026/11/02 08:00 (SampleData/files/CutResults)</summary>
    public class CutResultTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;
        static readonly DateTime Begin = new DateTime(2026, 11, 2, 8, 0, 0);

        public CutResultTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static T Field<T>(object o, string name) => (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);

        [Fact]
        public void The_span_picker_draws_the_cuts_load_trends_and_shows_the_code_of_the_selected_span()
        {
            Fx.Start();
            var cut = new CutResult(new MachineInfo { McId = "mc-001" });
            using (var reader = new CutResultFileReader(Begin))
            {
                Assert.True(reader.ReadAll(cut, "mc-001"), reader.LastErrMsg);
            }
            var ctrl = new PrgSpanSelectCtrl { Dock = DockStyle.Fill };
            ctrl.Init(new PrgSpanSelectCtrlInitArgs { CurrentResult = cut });
            var graph = Field<CutGraph>(ctrl, "graph");
            KMVL.Program.Viewer.InitCutGraph(graph);
            using (var form = new Form { Width = 1000, Height = 700 })
            {
                form.Controls.Add(ctrl);
                form.Show();
                Application.DoEvents();

                // One line per trend of the file, its values at the file's times
                var lines = graph.Chart.Series.Cast<Line>().ToList();
                Assert.Equal(new[] { "CutForce", "X", "Z" }, lines.Select(x => x.Title).ToArray());
                Assert.Equal(61, lines[0].Count);
                Assert.Equal(10, lines[0].YValues[0]);
                Assert.Equal(25, lines[0].YValues[40]);
                Assert.Equal(Begin.AddSeconds(200).ToOADate(), lines[0].XValues[40], 6);

                // A click on the graph at 08:02:00 selects the block run then, its code and span
                var prg = Field<PrgCodeViewCtrl>(ctrl, "ctrlPrg");
                prg.Select(Begin.AddMinutes(2));
                var span = Assert.Single(prg.SelectedSpans);
                Assert.Equal(2, span.BlockNo);
                Assert.Equal("G01 Z-5.0 F300", prg.GetCode(span));
                var band = Assert.Single(graph.Chart.Tools.OfType<Steema.TeeChart.Tools.ColorBand>());
                Assert.Equal(Begin.AddMinutes(1).ToOADate(), band.Start, 6);
                Assert.Equal(Begin.AddMinutes(2.5).ToOADate(), band.End, 6);
            }
        }
    }
}
