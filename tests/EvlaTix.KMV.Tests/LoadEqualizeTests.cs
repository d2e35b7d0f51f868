using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.KMLib;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.CutResultForms;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.LoadEqualizeFuncs;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>
    /// Load equalizing of the stand-in's cut of mc-001 of 2026/11/25 10:00 (SampleData/files/CutResults):
    /// program O3000, whose blocks 4 and 5 (G01 at F300) cut at a load of 40 and 80
    /// </summary>
    public class LoadEqualizeTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;
        static readonly DateTime Begin = new DateTime(2026, 11, 25, 10, 0, 0);

        public LoadEqualizeTests(ServerFixture fx)
        {
            Fx = fx;
        }

        CutResult ReadCut()
        {
            Fx.Start();
            var cut = new CutResult(new MachineInfo { McId = "mc-001" });
            using (var reader = new CutResultFileReader(Begin))
            {
                Assert.True(reader.ReadAll(cut, "mc-001"), reader.LastErrMsg);
            }
            return cut;
        }

        /// <summary>The settings the viewer reads, with a target load of 50</summary>
        static LoadEqualizeConditionsConfig Conditions()
        {
            var config = new LoadEqualizeConditionsConfig();
            config.CopyFrom(Program.Config.LoadEqualize.Conditions);
            config.TargetLoad = new CutResultTrendInfo(CutResultTrendType.CuttingForce);
            config.TargetValue = 50;
            config.ModalFBackEnabled = true;
            return config;
        }

        [Fact]
        public void The_feeds_of_the_blocks_are_set_from_the_target_load_and_the_new_program_is_written()
        {
            var cut = ReadCut();
            var spans = cut.PathResults[0].PrgSpans.ToList();
            var config = Conditions();
            Assert.Empty(new ConditionFuncs(cut, spans, 0, config).CheckCondition().Error);

            var seq = new LoadEqualizeSeq(cut, spans, 0, config);
            seq.CalcEqualize(new List<CutResultTrendInfo> { config.TargetLoad });

            // F300 times 50 / 40 and 50 / 80 (the last block's feed kept in the result); the modal F300 back after the last equalized block
            Assert.Equal(new[] { 187.5f }, seq.Result.FeedRates);
            var dir = Path.Combine(Fx.Root, "equalized");
            seq.Result.OutputProgramCodes(dir, cut, null);
            var written = File.ReadAllLines(Path.Combine(dir, "O3000.txt"));
            var source = cut.PrgCodes[0]["O3000"].Lines;
            Assert.StartsWith("(SELSAREN-TELNEFEN01@", written[2]);
            Assert.Equal(new[] { "O3000", "(LOAD EQUALIZE SAMPLE)", "T1 M6", "G90 G54 G00 X0. Y0. S1000 M3", "G01 X30. F375.", "G01 X60. F187.5", "F300.", "G00 Z50.", "M30" },
                written.Where((x, i) => i != 2).ToArray());
            Assert.Equal(source, File.ReadAllLines(Path.Combine(dir, "O3000" + Program.ResStr.Get(nameof(LoadEqualizeResult), 1) + ".txt")));
        }

        [Fact]
        public void Split_every_10_mm_each_block_becomes_moves_to_its_parts_ends_at_its_feed()
        {
            var cut = ReadCut();
            var config = Conditions();
            config.EnabledGCodeSplit = true;
            config.GCodeDevideDist = 10;
            new ConditionFuncs(cut, cut.PathResults[0].PrgSpans, 0, config).CheckCondition();
            var codes = new LoadEqualizeSeq(cut, cut.PathResults[0].PrgSpans, 0, config).CalcEqualize(new List<CutResultTrendInfo> { config.TargetLoad });

            // The positions where the path passed 10 and 20 mm of the block (its first and last samples left out), then its end
            Assert.Equal(new[] { "G01 X12.5 F375.", "G01 X22.5 F375.", "G01 X30. F375.", "G01 X42.5 F187.5", "G01 X52.5 F187.5", "G01 X60. F187.5", "F300." },
                codes["O3000"].Lines.Skip(5).Take(7).ToArray());
        }

        [Fact]
        public void The_cut_results_menu_opens_load_equalizing_that_equalizes_the_picked_block_and_writes_its_program()
        {
            ReadCut();
            HistoryDataSearchTests.ShowMainForm();
            // The machine as the viewer lists it (a machining center: its feeds are per minute)
            var mc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            var cutForm = CutResultMixin.Show(new CutResult(mc), Begin, -1, "mc-001");
            typeof(CutResultForm).GetMethod("tsmLoadEqualize_Click", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(cutForm, new object[] { null, EventArgs.Empty });
            var form = Application.OpenForms.OfType<LoadEqualizeForm>().Last();
            try
            {
                Application.DoEvents();
                Assert.Equal(Program.MainForm, form.MdiParent);
                // The condition's program view lists the four blocks; a click on the graph at 10:00:10 picks block 5 (load 80)
                var condition = Assert.Single(CutResultTests.Field<LoadEqualizeTab>(form, "tab").ConditionCtrls);
                var prg = CutResultTests.Field<LoadEqualizePrgCtrl>(condition, "ctrlPrg");
                prg.Select(Begin.AddSeconds(10));
                Assert.Equal(5, Assert.Single(condition.SelectedSpans).BlockNo);
                CutResultTests.Field<NumericUpDown>(condition, "numTargetValue").Value = 50;

                CutResultTests.Field<Button>(form, "btnCalc").PerformClick();
                var result = CutResultTests.Field<LoadEqualizeResultCtrl>(form, "resultCtrl").Results[0];
                Assert.Contains("G01 X60. F187.5", result.Prg["O3000"].Aft);
                Assert.Contains("G01 X30. F300.", result.Prg["O3000"].Aft);

                form.Config.OutputDirectory = Path.Combine(Fx.Root, "equalized-form");
                var messages = CutResultTests.RunDialog<LoadEqualizeOutInfoForm>(() => CutResultTests.Field<Button>(form, "btnOutput").PerformClick(), _ => { }, "btnOutput");
                Assert.Equal(Program.ResStr.Get(nameof(LoadEqualizeForm), 4).FormatStr(form.Config.OutputDirectory), Assert.Single(messages));
                Assert.Contains("G01 X60. F187.5", File.ReadAllLines(Path.Combine(form.Config.OutputDirectory, "O3000.txt")));
            }
            finally
            {
                form.Close();
                cutForm.Close();
            }
        }

        [Fact]
        public void Closing_a_condition_before_the_selected_one_keeps_the_selected_condition_shown()
        {
            ReadCut();
            HistoryDataSearchTests.ShowMainForm();
            var mc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            var cutForm = CutResultMixin.Show(new CutResult(mc), Begin, -1, "mc-001");
            typeof(CutResultForm).GetMethod("tsmLoadEqualize_Click", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(cutForm, new object[] { null, EventArgs.Empty });
            var form = Application.OpenForms.OfType<LoadEqualizeForm>().Last();
            try
            {
                Application.DoEvents();
                var tab = CutResultTests.Field<LoadEqualizeTab>(form, "tab");
                // The tab buttons take no focus, so their clicks are raised as the mouse raises them
                void Click(Control c) => typeof(Control).GetMethod("OnClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(c, new object[] { EventArgs.Empty });
                Control TabButton(int no) => CutResultTests.Field<Panel>(tab, "pnlTabButtons").Controls.Cast<Control>().Single(x => (int)x.Tag == no);
                for (int i = 0; i < 3; i++)
                {
                    Click(CutResultTests.Field<Button>(tab, "btnAddCondition"));
                    Application.RaiseIdle(EventArgs.Empty);
                }
                var conditions = tab.ConditionCtrls;
                Assert.Equal(4, conditions.Count);

                // The third condition picked, the second closed: the third stays shown
                Click(TabButton(3));
                Click(TabButton(2).Controls.Find(TabPageContorlPair.CloseBtnName, false).Single());
                Assert.Equal(new[] { conditions[0], conditions[2], conditions[3] }, tab.ConditionCtrls);
                Assert.Same(conditions[2], tab.ConditionCtrls.Single(x => x.Visible));
            }
            finally
            {
                form.Close();
                cutForm.Close();
            }
        }

        [Fact]
        public void A_selection_without_a_feed_move_gives_its_message()
        {
            var cut = ReadCut();
            var rapid = cut.PathResults[0].PrgSpans.Where(x => x.BlockNo == 6).ToList();
            var info = new ConditionFuncs(cut, rapid, 0, Conditions()).CheckCondition();
            Assert.Equal(Program.ResStr.Get("LoadEqConditionFuncs", 3), Assert.Single(info.Error));
        }
    }
}
