using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.McProgramHistoryPlugin;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The NC/Job program change history (part 050): two cuts of mc-001 added to the stand-in's cut results, the second
    /// running O1000 with row 2 changed and a row added after row 3
    /// </summary>
    [Collection("Viewer")]
    public class McProgramHistoryTests : PluginJobTest
    {
        static readonly string[] Before = { "O1000", "G90 G54 G00 X0 Y0", "G01 Z-5.0 F300", "G01 X100.0 F500", "G00 Z50.0", "M30" };
        static readonly string[] After = { "O1000", "G90 G54 G00 X0 Y0", "G01 Z-6.0 F250", "G01 X100.0 F500", "G01 Y20.0 F500", "G00 Z50.0", "M30" };
        const string ChangedCut = "files/CutResults/mc-001/20261211/20261211_080000";

        public McProgramHistoryTests() : base(dir =>
        {
            AddCut(dir, "20261210_080000", Before);
            AddCut(dir, "20261211_080000", After);
        })
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new ReadOnlyCollection<string>(new List<string>()));
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<McProgramHistoryForm>()).Returns(false);
            // The history is an MDI child in the viewer; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            PluginHost.Cache = new FileCache(Path.Combine(DataDir, "cache"), Service);
            var condition = ViewerPlugin.Config.Condition;
            (condition.TargetMcIds, condition.StartDate, condition.EndDate) = (new List<string> { "mc-001" }, new DateTime(2026, 12, 1), new DateTime(2026, 12, 31));
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.CopyFrom(new Config());
            PluginHost.Cache = null;
            base.Dispose();
        }

        /// <summary>A cut of O1000 (a copy of the sample cut of 2026/11/02) starting at stamp, running the program given</summary>
        static void AddCut(string dir, string stamp, string[] program)
        {
            var to = Path.Combine(dir, $"files/CutResults/mc-001/{stamp.Substring(0, 8)}/{stamp}");
            Directory.CreateDirectory(Path.Combine(to, "Prg"));
            var begin = DateTime.ParseExact(stamp, "yyyyMMdd_HHmmss", null);
            File.WriteAllText(Path.Combine(to, "General.ini"), File.ReadAllText(Path.Combine(dir, "files/CutResults/mc-001/20261102/20261102_080000/General.ini"))
                .Replace("2026/11/02 08:", begin.ToString("yyyy/MM/dd HH:")));
            File.WriteAllLines(Path.Combine(to, "Prg/0_O1000.txt"), program);
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("NC/Job program change history", item.Text);
            return () => item.Action();
        }

        static DataGridView Grid(Form f) => Named<DataGridView>(f, "dgv");

        static void Search(Form f)
        {
            Click(f, "btnUpdate");
            Grid(f).Rows[0].Selected = true;
        }

        static void DoubleClickFirstRow(Form f) => Grid(f).GetType().GetMethod("OnCellMouseDoubleClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
            .Invoke(Grid(f), new object[] { new DataGridViewCellMouseEventArgs(0, 0, 0, 0, new MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)) });

        /// <summary>Picks the select menu's item at index, as a double click on it does</summary>
        static void Pick(Form menu, int index)
        {
            var list = Find<ListBox>(menu).Single();
            list.SelectedIndex = index;
            list.GetType().GetMethod("OnDoubleClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(list, new object[] { EventArgs.Empty });
        }

        static (Func<Form, bool>, Action<Form>) SaveAs(string file) => (f => f.GetType().FullName.Contains("CommonDialog"), f =>
        {
            Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
            Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
        });

        [Fact]
        public void The_menu_item_opens_the_history_whose_search_lists_the_changed_process_of_the_machine()
        {
            List<string> cells = null;
            Play(OpenByMenu(),
                (Is<McProgramHistoryForm>(), f =>
                {
                    Search(f);
                    var row = Grid(f).Rows.Cast<DataGridViewRow>().Single();
                    cells = new[] { "ProcessStartDate", "EquipmentName", "MainPrgName", "PartsNo", "ProcessName", "ChangePrgListStr" }
                        .Select(x => Grid(f).Columns.Cast<DataGridViewColumn>().Single(c => c.DataPropertyName == x)).Select(c => row.Cells[c.Index].FormattedValue.ToString()).ToList();
                    f.Close();
                }));

            Assert.Equal(new[] { "26/12/11 08:00:00", "MC-1 Vertical center", "O1000", "P-10", "Rough", "O1000" }, cells);
        }

        [Fact]
        public void A_selected_change_shows_the_deleted_and_added_rows_side_by_side()
        {
            List<string[]> rows = null;
            Color changedBefore = default;
            Play(OpenByMenu(),
                (Is<McProgramHistoryForm>(), f =>
                {
                    Search(f);
                    var diff = Find<McPrgDiffViewCtrl>(f).Single();
                    var dgv = Named<DataGridView>(diff, "dgvPrgDiff");
                    rows = dgv.Rows.Cast<DataGridViewRow>().Select(r => r.Cells.Cast<DataGridViewCell>().Select(c => c.Value?.ToString() ?? "").ToArray()).ToList();
                    changedBefore = dgv.Rows[0].Cells[1].Style.BackColor;
                    f.Close();
                }));

            // before row no, before row, after row no, after row: row 2 changed, then row 4 added (nothing beside it)
            Assert.Equal(new[] { new[] { "2", "G01 Z-5.0 F300", "2", "G01 Z-6.0 F250" }, new[] { "", "", "4", "G01 Y20.0 F500" } }, rows);
            Assert.Equal(Color.DarkRed.ToArgb(), changedBefore.ToArgb());
        }

        [Fact]
        public void The_cut_result_item_of_a_change_opens_the_viewers_cut_result_of_its_process()
        {
            (string, DateTime, int) shown = default;
            Viewer.Setup(x => x.ShowCutResultForm(It.IsAny<MachineInfo>(), It.IsAny<DateTime>(), It.IsAny<int>()))
                .Callback<MachineInfo, DateTime, int>((mc, begin, tool) => shown = (mc.McId, begin, tool));
            Play(OpenByMenu(),
                (Is<McProgramHistoryForm>(), f => { Search(f); DoubleClickFirstRow(f); f.Close(); }),
                (f => f.GetType().Name.StartsWith("KmSelectForm"), f => Pick(f, 0)));

            Assert.Equal(("mc-001", new DateTime(2026, 12, 11, 8, 0, 0), -1), shown);
        }

        [Fact]
        public void Excel_output_of_a_change_writes_the_program_before_and_after_with_the_changed_rows_coloured()
        {
            var file = Path.Combine(DataDir, "change.xlsx");
            Play(OpenByMenu(),
                (Is<McProgramHistoryForm>(), f => { Search(f); DoubleClickFirstRow(f); }),
                (f => f.GetType().Name.StartsWith("KmSelectForm"), f => Pick(f, 1)),
                SaveAs(file),
                (f => f is Toast, f => f.Close()),
                (Is<McProgramHistoryForm>(), f => f.Close()));

            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheets = book.Workbook.Worksheets;
                Assert.Equal(new[] { "O1000(Before)", "O1000(After)" }, sheets.Select(x => x.Name));
                Assert.Equal(Before, Enumerable.Range(1, Before.Length).Select(r => sheets[1].Cells[r, 1].Text));
                Assert.Equal(After, Enumerable.Range(1, After.Length).Select(r => sheets[2].Cells[r, 1].Text));
                bool Coloured(ExcelWorksheet sheet, int row) => sheet.Cells[row, 1].Style.Fill.BackgroundColor.Rgb != null;
                Assert.Equal(new[] { 3 }, Enumerable.Range(1, Before.Length).Where(r => Coloured(sheets[1], r)));
                Assert.Equal(new[] { 3, 5 }, Enumerable.Range(1, After.Length).Where(r => Coloured(sheets[2], r)));
            }
        }

        [Fact]
        public void Excel_output_of_a_change_whose_cut_result_is_gone_says_it_cannot_be_read()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<McProgramHistoryForm>(), f =>
                {
                    Search(f);
                    Directory.Delete(Path.Combine(DataDir, ChangedCut), true);
                    // The error ends the double click; the viewer shows the message of what its screens throw
                    try { DoubleClickFirstRow(f); }
                    catch (System.Reflection.TargetInvocationException ex) { message = ex.InnerException.Message; }
                    f.Close();
                }),
                (f => f.GetType().Name.StartsWith("KmSelectForm"), f => Pick(f, 1)),
                SaveAs(Path.Combine(DataDir, "gone.xlsx")));

            Assert.Contains("The cut result of this process cannot be read.", message);
            Assert.False(File.Exists(Path.Combine(DataDir, "gone.xlsx")));
        }
    }
}
