using System;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.CuttingToolCatalogPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KomMicsWebView2;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The tool catalog (part 036) from its menu item: the stand-in server's catalog pages in the browser view, logged in
    /// with the company's catalog login, and a catalog tool added to a machine's tool data
    /// </summary>
    [Collection("Viewer")]
    public class CuttingToolCatalogTests : PluginJobTest
    {
        static readonly System.Reflection.PropertyInfo TempDir = typeof(KMV.Program).GetProperty("TempDir");

        public CuttingToolCatalogTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.GetMachineInfos(true)).Returns(mcs);
            // the viewer's own store of server data, keeping the edited tool data in its temporary folder
            Viewer.Setup(x => x.DbManager).Returns((IViewerDbManager)Activator.CreateInstance(typeof(KMV.Program).Assembly.GetType("EvlaTix.KMV.DbManager"), Service));
            TempDir.SetValue(null, Path.Combine(DataDir, "viewer-tmp"));
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        public override void Dispose()
        {
            TempDir.SetValue(null, null);
            base.Dispose();
        }

        static void Until(Func<bool> condition)
        {
            var until = DateTime.Now.AddSeconds(30);
            while (!condition() && DateTime.Now < until) { Application.DoEvents(); Thread.Sleep(20); }
        }

        static WebBrowserFormSeqBase SeqOf(Form f) => (WebBrowserFormSeqBase)typeof(WebBrowserForm)
            .GetProperty("Seq", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(f);

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Catalog registration", item.Text);
            return () => item.Action();
        }

        /// <summary>Waits for the catalog's search page, then searches: the result page with its tool's detail window</summary>
        static WebBrowserFormSeqBase Search(Form f)
        {
            var seq = SeqOf(f);
            Until(() => seq.WebBrowserVisible);
            seq.ExecuteScriptAsync("$('#searchBtn').click()").Wait();
            var add = Named<Button>(f, "btnAddTool");
            Until(() => add.Enabled);
            return seq;
        }

        [Fact]
        public void The_menu_item_logs_in_to_the_catalog_with_the_servers_login_and_shows_its_search_page()
        {
            var shown = "";
            Play(OpenByMenu(), (Is<WebBrowserForm>(), f =>
            {
                var seq = SeqOf(f);
                Until(() => seq.WebBrowserVisible);
                shown = f.Text + " " + seq.Url.AbsolutePath + " " + seq.ExecuteScriptAsync("$('.userAccountLi').length + ' ' + $('#searchBtn').length").Result;
                f.Close();
            }));
            Assert.Equal("Tool catalog /web/toolsunited_start.html \"0 1\"", shown);
        }

        [Fact]
        public void Adding_a_tool_whose_GTC_data_is_not_shown_gives_its_message()
        {
            var message = "";
            Play(OpenByMenu(), (Is<WebBrowserForm>(), f =>
            {
                var seq = Search(f);
                // the user left the detail window's GTC tab
                seq.ExecuteScriptAsync("document.querySelector('.cs-customizable-tab-button').className = 'cs-customizable-tab-button'").Wait();
                Click(f, "btnAddTool");
            }), (IsMessage, f => { message = MessageOf(f); Find<Button>(f).First().PerformClick(); }),
                (Is<WebBrowserForm>(), f => f.Close()));
            Assert.Equal("Show the tool's GTC data to add it. Open «Overview», «Data» and «Square end mill».", message.Replace("\n", " "));
        }

        [Fact]
        public void A_catalog_tool_is_added_to_the_chosen_machines_tool_data_on_the_server()
        {
            var read = "";
            Play(OpenByMenu(), (Is<WebBrowserForm>(), f =>
            {
                Search(f);
                Click(f, "btnAddTool");
            }), (Is<ToolAddForm>(), f =>
            {
                // the catalog's GTC data: 10 mm, 4 cutting edges, its order code and maker, a square end mill
                read = string.Join("|", new[] { "nbxDiameter", "nbxCutterCount", "tbxModelNo", "cbxToolChipMaker", "cbxCategory", "cbxSubcategory" }.Select(x => Named<Control>(f, x).Text));
                Click(f, "btnSelectMcInfo");
                Type(f, "nbxToolNo", "12");
                Type(f, "tbxToolName", "Square end mill 10");
                Click(f, "btnAddTool");
            }), (Is<McSelectForm>(), f =>
            {
                ((McSelectForm)f).View.SetSelectedValues(KMVL.Program.Viewer.GetMachineInfos(true).Where(x => x.McId == "mc-001"));
                Find<Button>(f).First(x => x.Text == "OK").PerformClick();
            }), (IsMessage, f => Find<Button>(f).First(x => x.Text == "OK").PerformClick()),
                (IsMessage, f => { read += "|" + MessageOf(f); Find<Button>(f).First().PerformClick(); }),
                (Is<WebBrowserForm>(), f => f.Close()));

            Assert.Equal("10|4|SEM-10|Mikawa Tool|End mill|Square|The tool was added.", read);
            var tools = new Tools();
            Assert.True(tools.Read(Path.Combine(DataDir, "files", "mc-001", "Config", "Tools.ini")));
            var tool = tools.GetPathTools(0).Find(12);
            Assert.Equal(("Square end mill 10", 10d, 4, "SEM-10", 2, 1, 1), (tool.Name, tool.Dia, tool.CutterCount, tool.ModelNo1, tool.Tool_ChipMaker, tool.ToolCategory, tool.ToolSubcategory));
        }

        [Fact]
        public void A_tool_under_a_process_key_stands_apart_from_the_common_tool_of_its_number_and_is_written_with_the_tool_data()
        {
            var tools = new Tools();
            tools.AddDefaultPath();
            var key = new ToolsKey("", "OP10", "P-100", default(DateTime));
            ToolAddSeq.AddToolForTools(tools.GetPathTools(0), new Tool { No = 5, Name = "common" }, ToolsKey.CreateCommonKey());
            ToolAddSeq.AddToolForTools(tools.GetPathTools(0), new Tool { No = 5, Name = "op10" }, key);
            var file = Path.Combine(DataDir, "Tools.ini");
            Assert.True(tools.Write(file));

            var read = new Tools();
            Assert.True(read.Read(file));
            var path = read.GetPathTools(0);
            Assert.Equal(("common", "op10"), (path.Find(5).Name, path.OnumTools[new ToolsKey("", "OP10", "P-100", default(DateTime))][5].Name));
            Assert.True(path.Contains(key, 5));
            Assert.False(path.ContainsToolsKey(new ToolsKey("", "OP20", "P-100", default(DateTime))));
        }
    }
}
