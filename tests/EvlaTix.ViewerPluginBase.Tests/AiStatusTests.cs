using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AiStatusPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio.AzureDb;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The AI status (part 028) against the stand-in server: the AIs of ai_learning_results.csv on the lines of Sample
    /// Works' machines, with their judgements of ai_judgements.csv (AI-S1 15 OK of 16, AI-F1 7 of 10, AI-W1 none).
    /// </summary>
    [Collection("Viewer")]
    public class AiStatusTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<Form> Opened = new List<Form>();

        public AiStatusTests()
        {
            Server.Viewer.Setup(x => x.MachineInfos).Returns(() =>
            {
                var mcs = new MachineInfos { Service = Server.Service };
                mcs.Refresh(false);
                return mcs;
            });
            Server.Viewer.Setup(x => x.DocPath).Returns(Server.DataDir);
            Server.Viewer.Setup(x => x.Config.App.UserCompanyName).Returns("Sample Works");
            Server.Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Opened.Add);
            AiStatusPlugin.ViewerPlugin.Config.Clear();
            AiStatusPlugin.ViewerPlugin.Config.AiStatus.BeginDate = new DateTime(2026, 11, 1);
            AiStatusPlugin.ViewerPlugin.Config.AiStatus.EndDate = new DateTime(2026, 12, 31);
        }

        public void Dispose()
        {
            Opened.ForEach(x => x.Dispose());
            Server.Dispose();
        }

        /// <summary>Opens the screen from the menu item, shows it (its lines: those of the user's company) and refreshes it</summary>
        (AiStatusSeq seq, Form form, KmDataGridView dgv) Refreshed()
        {
            var seq = new AiStatusSeq();
            seq.Show();
            var form = Opened.Single();
            form.Show();
            seq.Refresh();
            return (seq, form, (KmDataGridView)form.Controls.Find("dgv", true).Single());
        }

        /// <summary>Runs act while a timer answers its dialogs (a message box: its text kept; a save dialog: Save; else as answer does)</summary>
        static List<string> Answering(Action act, Action<Form> answer = null)
        {
            var texts = new List<string>();
            using (var timer = new Timer { Interval = 200 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (var form in Application.OpenForms.OfType<Form>().Where(x => x.Visible && x.Modal).ToList())
                    {
                        var controls = All(form).ToList();
                        if (form is IMsgBoxForm box)
                        {
                            texts.Add(string.Join("|", controls.OfType<Label>().Select(x => x.Text).Where(x => x != "")));
                            box.ClickFirstButton();
                        }
                        else if (controls.OfType<Button>().FirstOrDefault(x => x.Text.Replace("&", "") == "Save") is Button save)
                            save.PerformClick();
                        else
                            answer?.Invoke(form);
                    }
                };
                timer.Start();
                act();
            }
            return texts;
        }

        static IEnumerable<Control> All(Control parent) => parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(All(c)));

        [Fact]
        public void The_menu_item_opens_the_screen()
        {
            var item = new AiStatusPlugin.ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("EvlaTix.AiStatusPluginAiStatus", item.MenuId);
            item.Action();
            Assert.Equal("AiStatusForm", Opened.Single().GetType().Name);
        }

        [Fact]
        public void A_refresh_shows_each_AI_of_the_chosen_lines_with_its_judgements_in_the_period()
        {
            var (seq, _, dgv) = Refreshed();
            Assert.Equal(new[] { "Japan|Sample Works|Nagoya|B1|Line A", "Japan|Sample Works|Nagoya|B2|Line B", "Japan|Sample Works|Nagoya|B2|Line W" }, seq.Config.McLocationStrs);
            var items = seq.Result.Items;
            Assert.Equal(new[] { "AI-F1", "AI-S1", "AI-W1" }, items.Keys.OrderBy(x => x));
            Assert.Equal(93.75, items["AI-S1"].OkRate);
            Assert.Equal(70, items["AI-F1"].OkRate);
            Assert.False(items["AI-F1"].IsNormalAccuracy);
            Assert.False(items["AI-W1"].IsNormalRun);
            Assert.Equal((2d, 1d, 2d, 1d), (seq.Result.NormalRunCount, seq.Result.AbnormalRunCount, seq.Result.NormalAccuracyCount, seq.Result.AbnormalAccuracyCount));
            Assert.Equal(3, dgv.RowCount);
        }

        [Fact]
        public void The_trend_gives_the_OK_rate_and_judgements_of_each_month_and_the_graph_draws_them()
        {
            var (seq, _, _) = Refreshed();
            seq.Config.AggregateType = AggregateType.Monthly;
            var state = seq.Result.Items["AI-F1"];
            var (xs, ys, counts) = seq.CreateTrend(state);
            Assert.Equal(new[] { new DateTime(2026, 11, 1), new DateTime(2026, 12, 1) }, xs);
            Assert.Equal(new[] { 66.67, 75 }, ys.Select(x => Math.Round(x, 2)));
            Assert.Equal(new[] { 6, 4 }, counts);
            using (var graph = new GraphForm(seq, state))
                Assert.Equal(new[] { "6,4", "66.67,75" }, graph.Graph.Series.Cast<Steema.TeeChart.Styles.Series>()
                    .Select(x => string.Join(",", x.YValues.Value.Take(x.Count).Select(y => Math.Round(y, 2)))));
        }

        [Fact]
        public void The_column_chooser_hides_the_unchosen_columns_and_the_settings_keep_them()
        {
            var (_, form, dgv) = Refreshed();
            Answering(() => ((Button)form.Controls.Find("btnClmVisibleSelect", true).Single()).PerformClick(), dialog =>
            {
                var chooser = (KmListSelectForm<DataGridViewColumn>)dialog;
                chooser.SetSelectedValues(chooser.Values.Where(x => x.Name != "colCountry"));
                chooser.DialogResult = DialogResult.OK;
            });
            Assert.False(dgv.Columns["colCountry"].Visible);
            Assert.True(dgv.Columns["colCompany"].Visible);

            var file = Path.Combine(Server.DataDir, "plugin.ini");
            AiStatusPlugin.ViewerPlugin.Config.Write(file);
            var read = new AiStatusPlugin.Config();
            read.Read(file);
            Assert.False(read.ColVisibles["colCountry"]);
            Assert.True(read.ColVisibles["colCompany"]);
        }

        [Fact]
        public void The_Excel_output_writes_the_grid_with_its_trend_column_hidden()
        {
            var (_, form, _) = Refreshed();
            Answering(() => ((Button)form.Controls.Find("btnExcelOutput", true).Single()).PerformClick());
            using (var package = new ExcelPackage(new FileInfo(Directory.GetFiles(Server.DataDir, "*.xlsx").Single())))
            {
                var sheet = package.Workbook.Worksheets[1];
                Assert.Equal("AI learning result", sheet.Cells[1, 12].Text);
                var rows = Enumerable.Range(2, 3).Select(r => sheet.Cells[r, 12].Text + ":" + sheet.Cells[r, 13].Text + ":" + sheet.Cells[r, 14].Text).OrderBy(x => x);
                Assert.Equal(new[] { "Feed load model_2:10:70.00", "Spindle load AI:16:93.75", "Weld current AI:0:-" }, rows);
                Assert.True(sheet.Column(15).Hidden);
            }
        }

        [Fact]
        public void The_Excel_output_leaves_a_trend_column_the_user_hid_hidden()
        {
            var (_, form, dgv) = Refreshed();
            Answering(() => ((Button)form.Controls.Find("btnClmVisibleSelect", true).Single()).PerformClick(), dialog =>
            {
                var chooser = (KmListSelectForm<DataGridViewColumn>)dialog;
                chooser.SetSelectedValues(chooser.Values.Where(x => x.Name != "colOkRateTrend"));
                chooser.DialogResult = DialogResult.OK;
            });
            Answering(() => ((Button)form.Controls.Find("btnExcelOutput", true).Single()).PerformClick());
            Assert.Single(Directory.GetFiles(Server.DataDir, "*.xlsx"));
            Assert.False(dgv.Columns["colOkRateTrend"].Visible);
        }

        [Fact]
        public void A_refresh_without_a_line_says_so()
        {
            var seq = new AiStatusSeq();
            var texts = Answering(seq.Refresh);
            Assert.Equal(new[] { "No target line is selected." }, texts);
            Assert.Empty(seq.Result.Items);
        }
    }
}
