using System;
using System.Collections.Generic;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.ProductionPlanPlugin;
using GalleVio.ProductionPlans;
using Moq;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The production plan (part 084): opened by its menu item or the viewer's hook; Refresh opens an editing session
    /// on the stand-in server, whose plans of mc-001 (production_plans.tsv, the days of production_plan_days.tsv,
    /// written here in this week) are summed in the grid; saving, the plan workbook and the printed sheets
    /// </summary>
    [Collection("Viewer")]
    public class ProductionPlanTests : PluginJobTest
    {
        static readonly DateTime Monday = DateTime.Today.AddDays(1 - ((int)DateTime.Today.DayOfWeek + 6) % 7);

        public ProductionPlanTests()
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Viewer.Setup(x => x.GetMachineInfos(true)).Returns(mcs);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new System.Collections.ObjectModel.ReadOnlyCollection<string>(new List<string>()));
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            // the template beside the viewer's exe (Resources/ProductionPlanTemplate.xlsm)
            Viewer.Setup(x => x.ExePath).Returns(AppDomain.CurrentDomain.BaseDirectory);
            // The screen is an MDI child in the viewer (it sizes its graphs by its parent), shown without waiting as
            // there, so that the screen's close handlers are in place (the job waits until the screen is closed)
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f =>
            {
                var host = new Form { IsMdiContainer = true, Size = new System.Drawing.Size(1200, 900) };
                f.MdiParent = host;
                f.FormClosed += (s, e) => host.Close();
                host.Show();
                f.Show();
            });
            string Day(int days) => Monday.AddDays(days).ToString("yyyy-MM-dd");
            // one plan of mc-001: 10 and 12 pieces planned on Monday and Tuesday, 8 of them finished (1 NG); one of mc-002
            File.WriteAllLines(Path.Combine(DataDir, "production_plans.tsv"), new[]
            {
                $"mc-001\tP1\tORD-7\tAcme\tCOVER\tP-30\tRough\tManual\t{Day(4)}\t\t{Day(0)}\t\t\tfalse\t5\t1\t30\t10\t5\tfirst lot",
                $"mc-002\tP2\tORD-8\tAcme\tFLANGE\tP-60\tFinish\tManual\t{Day(4)}\t\t{Day(0)}\t\t\tfalse\t\t\t0\t0\t0\t",
            });
            File.WriteAllLines(Path.Combine(DataDir, "production_plan_days.tsv"), new[]
            {
                $"mc-001\tP1\t{Day(0)}\t10\t8\t1\t0\t60\t50\t",
                $"mc-001\tP1\t{Day(1)}\t12\t0\t0\t0\t72\t0\t",
                $"mc-002\tP2\t{Day(0)}\t99\t0\t0\t0\t0\t0\t",
            });
        }

        public override void Dispose()
        {
            // A closed screen leaves its machine and range in the plug-in's shared config: back to none for the next test
            var config = new ViewerPlugin().GetConfig();
            config.CopyFrom((Ralvero.Common.Data.ConfigBase)Activator.CreateInstance(config.GetType(), true));
            base.Dispose();
        }

        static object Seq(Form f) => f.GetType().GetProperty("Seq", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);

        static ProductionPlanList Plans(Form f) => (ProductionPlanList)Seq(f).GetType().GetProperty("Plans").GetValue(Seq(f));

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
        }

        static bool Busy(Form f) => (bool)f.GetType().GetProperty("IsBusy").GetValue(f);

        /// <summary>Refresh: the plans of the screen's machine are loaded</summary>
        static void Refresh(Form f)
        {
            Click(f, "btnRefresh");
            // drawn when the plans are in: the buttons that need them are enabled
            WaitFor(() => Plans(f).Valid && !Busy(f) && Named<Button>(f, "btnSave").Enabled);
        }

        static System.Action OpenByHook() => UntilClosed(() => new ViewerPlugin().ShowProductionPlanForm("mc-001"));

        /// <summary>
        /// The job that opens the screen, then runs the loop until the screen is closed (after 90 s it is closed,
        /// as the steps have then failed)
        /// </summary>
        static System.Action UntilClosed(System.Action open) => () =>
        {
            open();
            var until = DateTime.Now.AddSeconds(90);
            while (Application.OpenForms.Cast<Form>().Any(IsPlanForm) && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
            foreach (var f in Application.OpenForms.Cast<Form>().Where(IsPlanForm).ToList()) f.Close();
        };

        /// <summary>The screen's plans as they are before the screen is closed (closing clears them)</summary>
        static ProductionPlanList Copy(ProductionPlanList plans)
        {
            var copy = new ProductionPlanList();
            copy.CopyFrom(plans);
            return copy;
        }

        static void Invoke(PrintDocument document, string method, EventArgs e) =>
            typeof(PrintDocument).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(document, new object[] { e });

        static bool IsPlanForm(Form f) => f.GetType().Name == "ProductionPlanForm";

        Exception Failure;

        /// <summary>The act, its failure kept for the test (the screen is closed on it)</summary>
        Action<Form> Safe(Action<Form> act) => f =>
        {
            try { act(f); }
            catch (Exception ex) { Failure = new Exception(Ralvero.Common.Data.Err.Common.FullMsg, ex); f.Close(); }
        };

        [Fact]
        public void The_menu_item_and_the_hook_open_the_plans_of_the_machine_summed_from_the_servers_days()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Production plan", item.Text);
            string menuTitle = null;
            Play(UntilClosed(() => item.Action()), (IsPlanForm, f => { menuTitle = f.Text; f.Close(); }));
            ProductionPlanList plans = null;
            int gridRows = 0;
            Play(OpenByHook(), (IsPlanForm, f =>
            {
                Refresh(f);
                plans = Copy(Plans(f));
                var grid = Find<DataGridView>(f).Single();
                WaitFor(() => grid.RowCount > 7);
                gridRows = grid.RowCount;
                f.Close();
            }));

            Assert.Equal("Production plan", menuTitle);
            // mc-002's plan is not listed; P1's days are summed: 22 planned, 8 finished, 1 NG, 132 minutes planned
            var plan = plans.Items.Single();
            Assert.Equal(("P1", "COVER", 22, 8, 1), (plan.Id, plan.PartsName, plan.Sum.PlanCount, plan.Sum.CorrectedFinishCount, plan.Sum.NgCount));
            Assert.Equal(132d, plans.Sum.PlanMinute);
            Assert.Equal(10, plans.GetSum(Monday).PlanCount);
            // seven header rows and eight rows a plan
            Assert.Equal(7 + 8, gridRows);
        }

        [Fact]
        public void A_days_count_edited_in_the_grid_is_saved_on_the_server_and_shown_when_reopened()
        {
            var lastToast = Ralvero.Common.UI.Toast.Last;
            string saved = null;
            (int, int) reopened = default;
            Play(OpenByHook(), (IsPlanForm, Safe(f =>
            {
                Refresh(f);
                var grid = Find<DataGridView>(f).Single();
                WaitFor(() => grid.RowCount > 7);
                // Monday's planned count of P1 (10), in the plan's first row, typed over with 15
                grid.CurrentCell = grid.Rows[7].Cells.Cast<DataGridViewCell>().First(x => !x.ReadOnly && Convert.ToString(x.Value) == "10");
                grid.BeginEdit(true);
                grid.EditingControl.Text = "15";
                grid.EndEdit();
                Click(f, "btnSave");
                // the toast of the save is shown once the plans are read again
                WaitFor(() => Ralvero.Common.UI.Toast.Last != lastToast && !Busy(f));
                saved = Ralvero.Common.UI.Toast.Last?.Message;
                Ralvero.Common.UI.Toast.Last?.Close();
                f.Close();
            })));
            Play(OpenByHook(), (IsPlanForm, Safe(f => { Refresh(f); var plan = Plans(f).Items.Single(); reopened = (plan[Monday].PlanCount, plan.Sum.PlanCount); f.Close(); })));
            Assert.Null(Failure);

            Assert.False(string.IsNullOrEmpty(saved));
            var back = Service.BeginProductionPlanEditing(new ProductionPlanSearchConfig { McId = "mc-001", DateMin = Monday, DateMax = Monday.AddDays(6) });
            Service.EndSession(back.SessionId);
            Assert.Equal((15, 12), (back.Plans.Items.Single()[Monday].PlanCount, back.Plans.Items.Single()[Monday.AddDays(1)].PlanCount));
            Assert.Equal((15, 27), reopened);
        }

        [Fact]
        public void The_details_check_box_is_hosted_in_the_grids_header_and_switches_the_detail_columns_on()
        {
            System.Drawing.Rectangle box = default, header = default;
            (bool, bool) comment = default;
            Play(OpenByHook(), (IsPlanForm, Safe(f =>
            {
                Refresh(f);
                var grid = Find<DataGridView>(f).Single();
                var check = Named<CheckBox>(f, "chkDetailVisible");
                // the pointer on the header (rows 0 to 4 of the left columns) brings its panel over the grid
                header = System.Drawing.Rectangle.FromLTRB(0, 0, grid.ClientSize.Width, grid.GetRowDisplayRectangle(5, false).Top);
                Cursor.Position = grid.PointToScreen(new System.Drawing.Point(5, 5));
                grid.Refresh();
                WaitFor(() => grid.RectangleToClient(check.RectangleToScreen(check.ClientRectangle)).IntersectsWith(grid.ClientRectangle));
                box = grid.RectangleToClient(check.RectangleToScreen(check.ClientRectangle));
                comment.Item1 = grid.Columns["colComment"].Visible;
                typeof(CheckBox).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(check, new object[] { EventArgs.Empty });
                WaitFor(() => grid.Columns["colComment"].Visible);
                comment.Item2 = grid.Columns["colComment"].Visible;
                f.Close();
            })));
            Assert.Null(Failure);

            Assert.True(header.Contains(box), $"{box} outside {header}");
            Assert.Equal((false, true), comment);
        }

        [Fact]
        public void The_plan_workbook_is_written_from_the_template_and_read_back()
        {
            var file = Path.Combine(DataDir, "plans.xlsm");
            ProductionPlanList imported = null;
            var played = Record.Exception(() => Play(OpenByHook(),
                (IsPlanForm, Safe(f => { Refresh(f); Click(f, "btnExcelExport"); })),
                (x => x.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                }),
                (IsPlanForm, f =>
                {
                    // written once no writer holds the file; Tuesday's plan of P1 is typed into the workbook
                    WaitFor(() => { try { using (File.Open(file, FileMode.Open, FileAccess.ReadWrite, FileShare.None)) return new FileInfo(file).Length > 0; } catch (IOException) { return false; } });
                    using (var book = new ExcelPackage(new FileInfo(file)))
                    {
                        Assert.Equal("mc-001", book.Workbook.Names["McId"].Value);
                        Assert.Equal("P1", book.Workbook.Names["PlanId"].Value);
                        book.Workbook.Names["DayPlanCount"].Offset(0, (Monday.AddDays(1) - Plans(f).Config.DateMin).Days).Value = 30;
                        book.Save();
                    }
                    Click(f, "btnExcelImport");
                }),
                (x => x.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Open").PerformClick();
                }),
                // P1 is overwritten by the workbook's row
                (IsMessage, box => ((Ralvero.Common.UI.IMsgBoxForm)box).ClickFirstButton()),
                (IsPlanForm, f => { imported = Copy(Plans(f)); f.Close(); }),
                // closed unsaved: the imported plans are discarded
                (IsMessage, box => ((Ralvero.Common.UI.IMsgBoxForm)box).ClickFirstButton())));

            Assert.Null(Failure);
            Assert.Null(played);
            var plan = imported.Items.Single();
            Assert.Equal(("P1", "Acme", 10, 30), (plan.Id, plan.Client, plan[Monday].PlanCount, plan[Monday.AddDays(1)].PlanCount));
        }

        [Fact]
        public void The_barcode_and_invoice_sheets_are_drawn_in_the_print_preview()
        {
            var pages = new Dictionary<string, int>();
            Play(OpenByHook(), (IsPlanForm, Safe(f =>
            {
                Refresh(f);
                // three more plans: the invoice holds five a page
                var plans = Plans(f);
                foreach (var i in Enumerable.Range(2, 5))
                    plans.Items.Add(new GalleVio.AzureDb.ProductionPlan { Id = "P1-" + i, McId = "mc-001" });
                foreach (var name in new[] { "BarcodePrintSeq", "InvoicePrintSeq" })
                {
                    var type = typeof(ViewerPlugin).Assembly.GetType("EvlaTix.ProductionPlanPlugin.Prints." + name);
                    var seq = Activator.CreateInstance(type, Seq(f));
                    var document = (PrintDocument)type.GetProperty("Document").GetValue(seq);
                    // Printed as the preview prints (no printer here): each page drawn on an A4 image until no more follow
                    document.PrintController = new PreviewPrintController();
                    Invoke(document, "OnBeginPrint", new PrintEventArgs());
                    var count = 0;
                    for (var more = true; more && count < 10; count++)
                    {
                        using (var bmp = new System.Drawing.Bitmap(827, 1169))
                        using (var g = System.Drawing.Graphics.FromImage(bmp))
                        {
                            g.Clear(System.Drawing.Color.White);
                            var page = new PrintPageEventArgs(g, new System.Drawing.Rectangle(100, 100, 627, 969), new System.Drawing.Rectangle(0, 0, 827, 1169), null);
                            Invoke(document, "OnPrintPage", page);
                            more = page.HasMorePages;
                            // the page is drawn: dark pixels (text, bars) in its upper part
                            Assert.Contains(Enumerable.Range(0, 200), y => Enumerable.Range(0, 200).Any(x => bmp.GetPixel(x * 4, y * 4).GetBrightness() < 0.5f));
                        }
                    }
                    pages[name] = count;
                }
                plans.Items.RemoveRange(1, 5);
                f.Close();
            })));
            Assert.Null(Failure);

            Assert.Equal(1, pages["BarcodePrintSeq"]);
            Assert.Equal(2, pages["InvoicePrintSeq"]);
        }

        [Fact]
        public void A_quick_second_click_on_refresh_starts_nothing_while_the_first_runs()
        {
            string message = null;
            Play(OpenByHook(), (IsPlanForm, Safe(f =>
            {
                Click(f, "btnRefresh");
                Click(f, "btnRefresh");
                WaitFor(() => Plans(f).Valid && !Busy(f) && Named<Button>(f, "btnSave").Enabled);
                // the second click comes while the first one's run is on: it may neither meet the busy error nor start a
                // second run beside the first (which finds the machine's plans locked by the first one's session)
                message = Application.OpenForms.Cast<Form>().Where(IsMessage).Select(MessageOf).FirstOrDefault();
                f.Close();
            })));
            Assert.Null(Failure);

            Assert.Null(message);
        }

        [Fact]
        public void Refresh_without_a_machine_says_to_select_one()
        {
            string message = null;
            var valid = true;
            var item = new ViewerPlugin().GetMenuItems().Single();
            Play(UntilClosed(() => item.Action()),
                (IsPlanForm, f => Click(f, "btnRefresh")),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (IsPlanForm, f => { WaitFor(() => !Busy(f)); valid = Plans(f).Valid; f.Close(); }));

            Assert.Contains("Select a machine.", message);
            Assert.False(valid);
        }
    }
}
