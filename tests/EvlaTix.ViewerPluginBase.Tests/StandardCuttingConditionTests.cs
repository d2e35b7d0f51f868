using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.StandardCuttingConditionPlugin;
using EvlaTix.StandardCuttingConditionPlugin.Forms;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The standard cutting conditions plug-in (044), from its two menu items, against the stand-in server</summary>
    [Collection("Viewer")]
    public class StandardCuttingConditionTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly string OldDocPath = EvlaTix.KMLib.App.DocPath;
        /// <summary>The texts of the message boxes shown (each closed by its first button)</summary>
        readonly List<string> Messages = new List<string>();
        readonly Timer DialogTimer = new Timer { Interval = 100 };
        /// <summary>The file the next file dialog is given</summary>
        string FilePath;
        /// <summary>What the next plug-in dialog (the apply info editor) gets done to it</summary>
        Action<Form> OnDialog;

        public StandardCuttingConditionTests()
        {
            var tools = new ToolInfos();
            var db = new Mock<IViewerDbManager>();
            db.Setup(x => x.ToolInfos).Returns(tools);
            db.Setup(x => x.RefreshToolInfos()).Callback(() => tools.GetFromServer(Server.Service));
            db.Setup(x => x.GetWorkMaterialList(It.IsAny<bool>())).Returns(() => Server.Service.GetAllWorkMaterial());
            db.Setup(x => x.WorkMaterialCategorys).Returns(new List<WorkMaterialCategory>());
            Server.Viewer.Setup(x => x.DbManager).Returns(db.Object);
            Server.Viewer.Setup(x => x.ServerInfo).Returns(() => Server.Service.ServerInfo);
            EvlaTix.KMLib.App.DocPath = Server.DataDir;
            DialogTimer.Tick += (s, e) =>
            {
                foreach (var form in Application.OpenForms.OfType<Form>().Where(x => x.Visible).ToList())
                {
                    if (form is Ralvero.Common.UI.IMsgBoxForm box)
                    {
                        Messages.Add(string.Join("\n", All(form).OfType<Label>().Select(x => x.Text)));
                        box.ClickFirstButton();
                    }
                    else if (form.GetType().FullName.Contains("CommonDialog") && FilePath != null)
                    {
                        All(form).OfType<ComboBox>().First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = FilePath;
                        FilePath = null;
                        All(form).OfType<Button>().First(x => x.Text.Replace("&", "") == "Save" || x.Text.Replace("&", "") == "Open").PerformClick();
                    }
                    else if (form is ApplyInfoEditForm && OnDialog != null)
                    {
                        var act = OnDialog;
                        OnDialog = null;
                        act(form);
                    }
                }
            };
            DialogTimer.Start();
        }

        public void Dispose()
        {
            DialogTimer.Dispose();
            Application.OpenForms.OfType<Toast>().ToList().ForEach(x => x.Close());
            EvlaTix.KMLib.App.DocPath = OldDocPath;
            Server.Dispose();
        }

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        static T Ctl<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        static void Click(Control form, string button) => Ctl<Button>(form, button).PerformClick();

        /// <summary>Runs the form's own handler (a menu entry's or the grid's) as its event would</summary>
        static void Invoke(Form form, string handler, EventArgs e) =>
            form.GetType().GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { form, e });

        /// <summary>Opens the menu item's screen (a dialog), runs steps once it is shown, then closes it</summary>
        void RunScreen<T>(string menuId, Action<T> steps) where T : Form
        {
            Exception error = null;
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.OfType<T>().FirstOrDefault(x => x.Visible);
                if (form == null) return;
                timer.Stop();
                try { steps(form); }
                catch (Exception ex) { error = ex; }
                form.Close();
            };
            timer.Start();
            try { new ViewerPlugin().GetMenuItems().Single(x => x.MenuId == menuId).Action(); }
            finally { timer.Dispose(); }
            if (error != null) throw new TargetInvocationException(error);
        }

        static List<string> Column(DataGridView dgv, string column) => dgv.Rows.Cast<DataGridViewRow>().Select(x => Convert.ToString(x.Cells[column].Value)).ToList();

        /// <summary>The conditions the stand-in holds for admin's company, by id</summary>
        Dictionary<string, GalleVio.AzureDb.StandardCuttingCondition> Stored() => Server.Service
            .SearchStandardCuttingCondition(new StandardCuttingConditionSearchArgs { StartDate = new DateTime(2000, 1, 1), EndDate = DateTime.Now.AddDays(1) })
            .Items.ToDictionary(x => x.ID);

        [Fact]
        public void Both_menu_items_open_their_screens_with_the_stand_ins_rows()
        {
            Assert.Equal(new[] { ViewerPlugin.StandardCuttingConditionMenuId, ViewerPlugin.StandardCCApplyMenuId }, new ViewerPlugin().GetMenuItems().Select(x => x.MenuId));

            var conditions = new List<string>();
            RunScreen<StandardCCEditForm>(ViewerPlugin.StandardCuttingConditionMenuId, form =>
            {
                Click(form, "btnUpdate");
                var dgv = Ctl<DataGridView>(form, "dgv");
                conditions.AddRange(dgv.Rows.Cast<DataGridViewRow>().Select(r => string.Join("|", new[] { "clmId", "clmToolMajorType", "clmToolMinorType", "clmWorkMaterial", "clmCutSpeed", "clmToolChipMaker" }.Select(c => r.Cells[c].Value))));
            });
            // Sample Works' conditions, newest first (visitor's scc-003 is another company's)
            Assert.Equal(new[] { "scc-002|Drill|Solid|FC250|80|Sample Tools", "scc-001|End mill|Square|S45C|120|Mikawa Tool" }, conditions);

            var applies = new List<string>();
            RunScreen<CuttingConditionApplyForm>(ViewerPlugin.StandardCCApplyMenuId, form =>
            {
                var dgv = Ctl<DataGridView>(form, "dgv");
                applies.AddRange(dgv.Rows.Cast<DataGridViewRow>().Select(r => string.Join("|", r.Cells.Cast<DataGridViewCell>().Select(c => c.Value))));
            });
            // no attribute: admin then operator, both of Sample Works; the partner's attribute has no users yet
            Assert.Equal(new[] { "None|Sample Works|Sample Works|", "Partner A|||" }, applies);
        }

        [Fact]
        public void A_condition_edited_and_saved_is_read_back_from_the_stand_in()
        {
            RunScreen<StandardCCEditForm>(ViewerPlugin.StandardCuttingConditionMenuId, form =>
            {
                Click(form, "btnUpdate");
                Click(form, "btnEdit");
                var dgv = Ctl<DataGridView>(form, "dgv");
                var row = dgv.Rows.Cast<DataGridViewRow>().Single(x => (string)x.Cells["clmId"].Value == "scc-001");
                row.Cells["clmCutSpeed"].Value = 135.5;
                row.Cells["clmToolName"].Value = "Square end mill 6 coated";
                Invoke(form, "dgv_CellValidated", new DataGridViewCellEventArgs(row.Cells["clmToolName"].ColumnIndex, row.Index));
                Click(form, "btnEditEnd");
                Assert.False(Ctl<Button>(form, "btnEditEnd").Visible);
            });

            var stored = Stored();
            Assert.Equal(135.5, stored["scc-001"].CutSpeed);
            Assert.Equal("Square end mill 6 coated", stored["scc-001"].ToolName);
            Assert.Equal("admin", stored["scc-001"].OperationUser);
            Assert.True(DateTimeOffset.Now - stored["scc-001"].UpdateDate < TimeSpan.FromMinutes(1));
            // the condition not changed keeps who wrote it and when
            Assert.Equal("admin", stored["scc-002"].OperationUser);
            Assert.Equal(new DateTimeOffset(2026, 12, 1, 10, 0, 0, TimeSpan.FromHours(9)), stored["scc-002"].UpdateDate);
            Assert.Empty(Messages);
        }

        [Fact]
        public void Excel_export_writes_the_shown_conditions_and_an_imported_workbook_is_saved()
        {
            var exported = Path.Combine(Server.DataDir, "conditions.xlsx");
            var import = Path.Combine(Server.DataDir, "import.xlsx");
            RunScreen<StandardCCEditForm>(ViewerPlugin.StandardCuttingConditionMenuId, form =>
            {
                Click(form, "btnUpdate");
                FilePath = exported;
                Invoke(form, "tsmExcelExport_Click", EventArgs.Empty);

                // a workbook of one new condition, filled in from the exported one's template
                using (var p = new ExcelPackage(new FileInfo(exported)))
                {
                    var ws = p.Workbook.Worksheets["ToolingList"];
                    ws.Cells["A6:Q6"].Value = null;
                    var values = new object[] { "End mill", "Ball [BL]", "SS400", 4d, 8d, 3d, "Roughing [2]", 100d, 0.1, 0.02, "Mikawa Tool [2]", "BM-4", "Ball end mill 4", "", "", "Carbide [HW]", "Solid [1]" };
                    for (var i = 0; i < values.Length; i++) ws.Cells[5, i + 1].Value = values[i];
                    p.SaveAs(new FileInfo(import));
                }
                Click(form, "btnEdit");
                FilePath = import;
                Invoke(form, "tsmExcelImport_Click", EventArgs.Empty);
                Assert.Equal("Ball end mill 4|Ball|Mikawa Tool|Roughing", string.Join("|", new[] { "clmToolName", "clmToolMinorType", "clmToolChipMaker", "clmCuttingRoughness" }.Select(c => Ctl<DataGridView>(form, "dgv").Rows[0].Cells[c].Value)));
                Click(form, "btnEditEnd");
            });

            using (var p = new ExcelPackage(new FileInfo(exported)))
            {
                var ws = p.Workbook.Worksheets["ToolingList"];
                var rows = Enumerable.Range(5, 2).Select(r => string.Join("|", Enumerable.Range(1, 17).Select(c => Convert.ToString(ws.Cells[r, c].Value, System.Globalization.CultureInfo.InvariantCulture)))).ToList();
                Assert.Equal(new[]
                {
                    "Drill|Solid [SD]|FC250|8|10|5|Finishing [0]|80|0.15|0|Sample Tools [0]|DR-8|Drill 8|Sample Tools [0]||Carbide [HW]|Solid [1]",
                    "End mill|Square [SQ]|S45C|6|12|3|Roughing [2]|120|0.1|0.03|Mikawa Tool [2]|EM-6|Square end mill 6|Sample Tools [0]||Carbide [HW]|Solid [1]",
                }, rows);
                // the lists the tags come from
                Assert.Equal("SQ|BL|SD", string.Join("|", Enumerable.Range(2, 3).Select(r => p.Workbook.Worksheets["Lists"].Cells[r, 1].Value)));
            }
            var imported = Stored().Values.Single(x => x.ToolName == "Ball end mill 4");
            Assert.Equal((1, 2, 3, 4d, 8d, 3d, ProcessType.Roughing, 100d, 2, 1, ToolHeadType.Solid, "admin"),
                (imported.ToolCategory, imported.ToolSubcategory, imported.WorkMaterial, imported.ToolDiaMin, imported.ToolDiaMax, imported.Length_DiaMax,
                 imported.CuttingRoughnessType, imported.CutSpeed, imported.ToolChipMaker, imported.ToolSubstrate, imported.CutterHeadTypeEnum, imported.OperationUser));
            Assert.Equal(3, Stored().Count);
        }

        [Fact]
        public void An_imported_row_with_an_unknown_work_material_is_refused_with_its_row_and_nothing_is_saved()
        {
            var exported = Path.Combine(Server.DataDir, "conditions.xlsx");
            RunScreen<StandardCCEditForm>(ViewerPlugin.StandardCuttingConditionMenuId, form =>
            {
                Click(form, "btnUpdate");
                FilePath = exported;
                Invoke(form, "tsmExcelExport_Click", EventArgs.Empty);
                // the second condition's material mistyped
                using (var p = new ExcelPackage(new FileInfo(exported)))
                {
                    p.Workbook.Worksheets["ToolingList"].Cells[6, 3].Value = "S45D";
                    p.Save();
                }
                Click(form, "btnEdit");
                FilePath = exported;
                Invoke(form, "tsmExcelImport_Click", EventArgs.Empty);
                Click(form, "btnEditEnd");
            });

            Assert.Contains("Row 6: required items are missing. [WorkMaterial]", Messages.Single());
            Assert.Equal(new[] { "scc-001", "scc-002" }, Stored().Keys.OrderBy(x => x));
        }

        [Fact]
        public void An_apply_info_edited_and_saved_is_read_back()
        {
            var shown = new List<string>();
            RunScreen<CuttingConditionApplyForm>(ViewerPlugin.StandardCCApplyMenuId, form =>
            {
                var dgv = Ctl<DataGridView>(form, "dgv");
                dgv.CurrentCell = dgv.Rows[1].Cells[0];
                dgv.Rows[1].Selected = true;
                OnDialog = dialog =>
                {
                    var boxes = All(dialog).OfType<ComboBox>().ToList();
                    shown.Add(All(dialog).OfType<Label>().Single(x => x.Text.StartsWith("Partner")).Text);
                    shown.AddRange(boxes[0].Items.Cast<object>().Select(x => x.ToString()));
                    boxes[0].SelectedItem = "operator (Sample Works)";
                    boxes[1].SelectedItem = "admin (Sample Works)";
                    All(dialog).OfType<Button>().Single(x => x.Text == "OK").PerformClick();
                };
                Click(form, "btnEdit");
                shown.Add(string.Join("|", dgv.Rows[1].Cells.Cast<DataGridViewCell>().Select(c => c.Value)));
            });

            // the partner's attribute, its users to choose from (its creator's company has none here), the row after the save
            Assert.Equal(new[] { "Partner A", "(none)", "admin (Sample Works)", "operator (Sample Works)", "Partner A|Sample Works|Sample Works|" }, shown);
            var info = Server.Service.GetStandardCCApplyInfoList().Single(x => x.DataAttributeId == 1);
            Assert.Equal(("operator", "admin", ""), (info.Priority1UserName, info.Priority2UserName, info.Priority3UserName));
            Assert.Equal("admin", Server.Service.GetStandardCCApplyInfoList().Single(x => x.DataAttributeId == 0).Priority1UserName);
        }

        [Fact]
        public void Finishing_an_edit_with_a_condition_lacking_required_items_gives_its_message_and_saves_nothing()
        {
            RunScreen<StandardCCEditForm>(ViewerPlugin.StandardCuttingConditionMenuId, form =>
            {
                Click(form, "btnUpdate");
                Click(form, "btnEdit");
                Click(form, "btnCondAdd");
                Assert.Equal(3, Ctl<DataGridView>(form, "dgv").RowCount);
                Click(form, "btnEditEnd");
                // still editing, so the rows can be mended
                Assert.True(Ctl<Button>(form, "btnEditEnd").Visible);
            });
            Assert.Equal("Some conditions lack required items.", Messages.First());
            Assert.Equal(new[] { "scc-001", "scc-002" }, Stored().Keys.OrderBy(x => x));
        }
    }
}
