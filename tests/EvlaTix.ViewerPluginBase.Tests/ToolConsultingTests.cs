using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Controls;

using EvlaTix.ToolConsultingPlugin;
using EvlaTix.ToolConsultingPlugin.Guis;
using EvlaTix.ToolConsultingPlugin.Pages;
using GalleVio.SqlServerModel;
using GalleVio.ServiceArgses;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The tool consulting (090) as the viewer joins it: its menu item and share file, its consultings stored and
    /// searched through the stand-in server, and the wizard's pages. The wizard (ConsultingForm) holds the WPF
    /// HStepLabels2 in an ElementHost, which Mono can't load, and ConsultingSeq makes that form in its constructor:
    /// the sequence is made here without it, and its pages are shown in a navigation frame that hands them the
    /// sequence as ConsultingForm's does. mc-001's tools are those of its settings folder (Tools.ini: 1 End mill D10,
    /// 2 Drill D8, 5 Face mill D50).
    /// </summary>
    [Collection("Viewer")]
    public class ToolConsultingTests : PluginJobTest
    {
        static readonly PropertyInfo TempDir = typeof(KMV.Program).GetProperty("TempDir");
        readonly List<Form> Forms = new List<Form>();

        public ToolConsultingTests()
        {
            PluginHost.Service = Service;
            Viewer.Setup(x => x.ServerInfo).Returns(new GalleVio.ServerInfo { AccessableMcExists = true });
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.Config.App.PersonalName).Returns("Sato Ichiro");
            Viewer.Setup(x => x.Config.CutPathGraphConfig).Returns(new KMLib.CutResults.CutPaths.CutPathGraphConfig());
            Viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<CutResultGraphDisplayItem>());
            PluginHost.Cache = new FileCache(Path.Combine(DataDir, "cache"));
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.GetMachineInfos(true)).Returns(mcs);
            // the viewer's own store of server data, its edited tool data in its temporary folder
            Viewer.Setup(x => x.DbManager).Returns((IViewerDbManager)Activator.CreateInstance(typeof(KMV.Program).Assembly.GetType("EvlaTix.KMV.DbManager"), Service));
            TempDir.SetValue(null, Path.Combine(DataDir, "viewer-tmp"));
            var tools = Directory.CreateDirectory(Path.Combine(DataDir, "viewer-tmp", "Tools", "mc-001")).FullName;
            File.Copy(Path.Combine(DataDir, "files", "mc-001", "Config", "Tools.ini"), Path.Combine(tools, "Tools.ini"));
        }

        public override void Dispose()
        {
            foreach (var f in Forms.Concat(Application.OpenForms.OfType<Toast>()).ToList()) { f.Close(); f.Dispose(); }
            TempDir.SetValue(null, null);
            PluginHost.Service = null;
            PluginHost.Cache = null;
            base.Dispose();
        }

        /// <summary>The sequence as its constructor makes it, less its ConsultingForm</summary>
        ConsultingSeq Seq()
        {
            var seq = (ConsultingSeq)FormatterServices.GetUninitializedObject(typeof(ConsultingSeq));
            void Set(string name, object value) => typeof(ConsultingSeq).GetField($"<{name}>k__BackingField", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(seq, value);
            Set("PreMcs", new Pre<List<MachineInfo>>(() => Viewer.Object.GetMachineInfos(true).ToList()));
            Set("Info", new ToolConsultingInfo());
            Set("_Tools", new Tools());
            Set("ToolsMcId", "");
            Set("Messages", new List<ChatMessage>().AsReadOnly());
            var infos = new ToolInfos();
            infos.GetFromServer(Service);
            Set("ToolInfos", infos);
            return seq;
        }

        /// <summary>The page in a navigation frame that hands it the sequence (ConsultingForm.navigationFrame_Navigating)</summary>
        NavigationFrame Show(ConsultingSeq seq, PageBase first)
        {
            var frame = new NavigationFrame { Dock = DockStyle.Fill };
            frame.Navigating += (s, e) => (e.Page as PageBase)?.OnNavigating(seq);
            var form = new Form { Size = new Size(1300, 1000) };
            form.Controls.Add(frame);
            Forms.Add(form);
            form.Show();
            frame.Navigate(first);
            Application.DoEvents();
            return frame;
        }

        /// <summary>Another user's session on the stand-in server</summary>
        WebService Login(string user, string password)
        {
            var host = (System.ServiceModel.ServiceHost)typeof(PluginJobTest).GetField("Host", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(this);
            var service = new WebService();
            service.Init(user, password, ((KmcServer.MainService)host.SingletonInstance).Address);
            return service;
        }

        static (Func<Form, bool>, Action<Form>) Answer(string button, Action<string> message = null) =>
            (IsMessage, box => { message?.Invoke(MessageOf(box)); Find<Button>(box).First(x => x.Text == button).PerformClick(); });

        /// <summary>A consulting the client starts on a machine, stored as the wizard's request stores it</summary>
        ToolConsultingInfo Store(string mcId, string company, string maker)
        {
            var info = new ToolConsultingInfo();
            info.Client.LoginId = "admin";
            info.Client.UserName = "Admin Test";
            info.Maker.LoginId = maker;
            info.Maker.Company = "Other Tools";
            info.Mc.McId = mcId;
            info.Mc.Company = company;
            info.Items.Add(new ToolConsultingItemInfo());
            info.Items[0].Current.Theme = "Longer tool life";
            info.Requested = true;
            var result = Service.UpdateToolConsultingInfo(new UpdateToolConsultingInfoArgs { Info = info });
            Assert.True(result.IsSuccesss);
            return result.Info;
        }

        static (Func<Form, bool>, Action<Form>) Pick<T>(Func<T, bool> which) => (Is<KmSelectForm<T>>(), f =>
        {
            var select = (KmSelectForm<T>)f;
            select.SelectedValue = select.Items.Single(x => which(x.Value)).Value;
            Find<Button>(f).First(x => x.Text == "OK").PerformClick();
        });

        /// <summary>
        /// A new consulting through the wizard's pages: the maker, mc-001 and its cut of 2026/11/02 08:00 (O1000,
        /// tools 1 and 2) on the machine page, tool 1 on the tool page, its program rows, then the theme with its
        /// target cost and a file; stored, and found by the consultings search
        /// </summary>
        (ConsultingSeq seq, NavigationFrame frame) NewConsulting(string file = null)
        {
            var seq = Seq();
            var frame = Show(seq, new StartPage());
            Click(frame.CurrentPage, "btnNew");
            var mcPage = Assert.IsType<McProcessPage>(frame.CurrentPage);
            Play(() => Click(mcPage, "btnToolMaker"), Pick<GetToolConsultingMakersResultItem>(x => x.LoginId == "visitor"));
            Play(() => Click(mcPage, "btnMc"), (Is<McSelectForm>(), f =>
            {
                ((McSelectForm)f).View.SetSelectedValues(Viewer.Object.GetMachineInfos(true).Where(x => x.McId == "mc-001"));
                Find<Button>(f).First(x => x.Text == "OK").PerformClick();
            }));
            Play(() => Click(mcPage, "btnShankType"), Pick<string>(x => x == "BT40"));
            Play(() => Click(mcPage, "btnProcess"), (Is<CutResultSearchForm>(), f =>
            {
                foreach (var date in Find<DateTimePicker>(f)) date.Value = new DateTime(2026, 11, 2);
                Find<Button>(f).First(x => x.DialogResult == DialogResult.None).PerformClick();
                var runs = Find<ListBox>(f).Single();
                runs.SelectedIndex = runs.Items.Cast<string>().ToList().FindIndex(x => x.StartsWith("2026/11/02 08:00:00"));
                Find<Button>(f).First(x => x.DialogResult == DialogResult.OK).PerformClick();
            }));
            mcPage.GoForward();

            var toolPage = Assert.IsType<ToolPage>(frame.CurrentPage);
            Play(() => Click(toolPage, "btnNo"), Pick<Tool>(x => x.No == 1));
            toolPage.GoForward();

            var prgPage = Assert.IsType<PrgRowPage>(frame.CurrentPage);
            Application.DoEvents();
            var rows = Find<DataGridView>(Find<PrgCodeViewCtrl>(prgPage).Single()).Single();
            rows.ClearSelection();
            rows.Rows[0].Selected = true;
            prgPage.GoForward();

            var theme = Assert.IsType<ThemePage>(frame.CurrentPage);
            Play(() => Click(theme, "btnCost"), (Is<CostDetailForm>(), f =>
            {
                Named<NumericBox>(f, "numTargetTotalCost").Value = 1200;
                Named<NumericBox>(f, "numNumberOfAnnualProcessing").Value = 10000;
                f.ValidateChildren();
                Click(f, "btnOk");
            }));
            var summary = Find<Label>(theme).Single(x => x.Name == "lblITargetCost").Text.Split(new[] { Environment.NewLine }, StringSplitOptions.None);
            Assert.Equal(new[] { "1,200", "10,000" }, summary.Take(2));
            Type(theme.FindForm(), "txtTheme", "Longer tool life of the end mill");
            if (file != null) Find<FileInfosView>(theme).Single().AddFile(file);
            theme.GoForward();
            return (seq, frame);
        }

        [Fact]
        public void A_new_consulting_entered_through_the_pages_is_stored_and_found_by_the_search()
        {
            var (seq, frame) = NewConsulting();
            var page = Assert.IsType<ConsultingPage>(frame.CurrentPage);

            var search = new ConsultingSearchSeq();
            search.RefreshConsultingInfos();
            var found = search.GetFilterdItems().Single();
            Assert.Equal((seq.Info.Id, ToolConsultingState.Setting), (found.Id, found.State));
            Assert.Equal(("visitor", "mc-001", "BT40"), (found.Maker.LoginId, found.Mc.McId, found.Mc.ShankType));
            Assert.Equal((new DateTime(2026, 11, 2, 8, 0, 0), "O1000", "P-10", "Rough", "S45C"),
                (found.Process.StartDate, found.Process.MainPrgNo, found.Process.WorkPartsNo, found.Process.ProcessName, found.Process.Material));
            var current = found.Items.Single().Current;
            Assert.Equal(("Longer tool life of the end mill", 1, "End mill D10", 10.0), (current.Theme, current.Tool.No, current.Tool.Name, current.Tool.Dia));
            Assert.Equal((1200.0, 10000), (current.Cost.Basic.TargetTotalCost, current.Cost.Basic.NumberOfAnnualProcessing));
            Assert.Equal(("", "1"), (current.ProcessConfig.ModalS, current.ProcessConfig.Time));

            // the client requests it on the consulting page: stored as requested, with its chat thread to the maker
            var messages = new List<string>();
            Play(() => Click(page, "btnPrimary"), Answer("OK", messages.Add), Answer("OK", messages.Add));
            Assert.Equal(new[] { "Request the consulting from the maker?", "The consulting was requested." }, messages);
            var requested = Service.GetToolConsultingInfo(seq.Info.Id);
            Assert.Equal((ToolConsultingState.Requested, "tc-" + requested.Id), (requested.State, requested.ChatThreadId));
        }

        /// <summary>The cut's cutting speed (ModalS in m/min, 120) fills the process's V[m/min]</summary>
        [Fact]
        public void The_program_rows_cutting_speed_is_taken_from_the_cuts_cutting_speed()
        {
            var trend = Path.Combine(DataDir, "files", "CutResults", "mc-001", "20261102", "20261102_080000", "Path0.csv");
            File.WriteAllLines(trend, File.ReadAllLines(trend).Where(x => x.Trim() != "").Select((x, i) => x + (i == 0 ? ",ModalSMPerMin" : ",120")));
            var (seq, _) = NewConsulting();
            Assert.Equal("120", seq.Info.Items.Single().Current.ProcessConfig.ModalSMPerMin);
        }

        [Fact]
        public void A_file_attached_on_the_theme_page_is_sent_and_read_back()
        {
            var path = Path.Combine(DataDir, "chipping.txt");
            File.WriteAllText(path, "Chipping after 40 parts");
            var (seq, _) = NewConsulting(path);
            var file = Service.GetToolConsultingInfo(seq.Info.Id).Items.Single().Current.Files.Single();
            Assert.Equal("chipping.txt", file.Name);

            // opened from the consulting: fetched into the viewer's documents (ToolConsulting), then handed to the
            // desktop's opener, which this machine lacks
            Record.Exception(() => seq.OpenFile(file));
            Assert.Equal("Chipping after 40 parts", File.ReadAllText(Path.Combine(DataDir, "ToolConsulting", "chipping.txt")));
        }

        /// <summary>
        /// A page's action that ends in the sequence's redraw of its wizard (Seq.DrawForm): Mono can't load that form's
        /// type (its WPF step bar), so the redraw, the action's last step, fails with that TypeLoadException (the first time)
        /// </summary>
        static void EndsInRedraw(System.Action act)
        {
            var ex = Record.Exception(act);
            Assert.True(ex == null || ex is TypeLoadException && ex.Message.Contains("ConsultingForm"), ex?.ToString());
        }

        /// <summary>Double-clicks the grid (a cell of its row)</summary>
        static void DoubleClick(DataGridView grid, int row = -1)
        {
            try
            {
                typeof(DataGridView).GetMethod(row < 0 ? "OnDoubleClick" : "OnCellDoubleClick", BindingFlags.NonPublic | BindingFlags.Instance)
                    .Invoke(grid, new object[] { row < 0 ? EventArgs.Empty : (object)new DataGridViewCellEventArgs(1, row) });
            }
            catch (TargetInvocationException ex)
            {
                System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw();
            }
        }

        /// <summary>Sets the machine time of a cost detail (minutes a workpiece) as the user types it</summary>
        static (Func<Form, bool>, Action<Form>) MachineTime(decimal minutes) => (Is<CostDetailForm>(), f =>
        {
            Named<NumericBox>(f, "numMachineProcessTime").Value = minutes;
            f.ValidateChildren();
            Click(f, "btnOk");
        });

        /// <summary>
        /// The maker's proposal and the client's trial of a requested consulting whose current cost is 1,000 a
        /// workpiece (target; 12,000 a year) at a machine price of 6,000 an hour: the proposal's 3 min cost
        /// 6,000 × 3 / 60 = 300 (30 % of the target), the trial's 2.5 min cost 250 (25 %)
        /// </summary>
        [Fact]
        public void The_makers_proposal_and_the_clients_trial_are_stored_with_their_cost_against_the_target_and_completed()
        {
            var info = new ToolConsultingInfo { Requested = true };
            info.Client.LoginId = "operator";
            info.Maker.LoginId = "admin";
            info.Mc.McId = "mc-001";
            info.Items.Add(new ToolConsultingItemInfo());
            var current = info.Items[0].Current;
            current.Theme = "Longer tool life";
            current.Tool.No = 1;
            current.Tool.Name = "End mill D10";
            current.Tool.Category = 1;
            current.Tool.Subcategory = 1;
            current.Tool.CutterCount = 4;
            current.Tool.Dia = 10;
            current.Tool.Length = 60;
            current.Cost.Enable = true;
            current.Cost.Basic.TargetTotalCost = 1000;
            current.Cost.Basic.NumberOfAnnualProcessing = 12000;
            current.Cost.Basic.MachineCostEnable = true;
            current.Cost.Basic.MachineUnitPrice = 6000;
            // the proposal starts from the current setup, as the request makes it
            info.CopyProposalBaseInfoFromCurrent();
            var id = Service.UpdateToolConsultingInfo(new UpdateToolConsultingInfoArgs { Info = info }).Info.Id;

            // the maker (admin) writes the proposal in its page and completes it
            var maker = Seq();
            maker.Show(id);
            var proposal = new ProposalInfoView { Dock = DockStyle.Fill };
            var host = new Form { Size = new Size(1300, 700) };
            host.Controls.Add(proposal);
            Forms.Add(host);
            host.Show();
            proposal.Init(maker, maker.Info.Items[0]);
            var improvement = "";
            Play(() => EndsInRedraw(() => DoubleClick(Named<DataGridView>(proposal, "headerGrid"))), (Is<SinglePageForm>(), f =>
            {
                var page = ((SinglePageForm)f).Page;
                Click(page, "btnCost");
                improvement = Named<Label>(page, "lblImprovement").Text;
                Named<TextBox>(page, "txtSummary").Text = "Coated end mill, 20 % higher feed";
                Click(f, "btnOk");
            }), MachineTime(3));
            Assert.Equal("30%", improvement);
            // the consulting page's redraw hands the view the stored item
            proposal.Init(maker, maker.Info.Items[0]);
            Play(() => EndsInRedraw(() => Click(proposal, "btnComplete")), Answer("OK"));

            // the client (operator) enters the trial in its page
            using (var client = Login("operator", "op-pass"))
            {
                Viewer.Setup(x => x.Service).Returns(client);
                var seq = Seq();
                seq.Show(id);
                var trial = new TrialInfoView { Dock = DockStyle.Fill };
                host.Controls.Add(trial);
                trial.Init(seq, seq.Info.Items[0]);
                Play(() => EndsInRedraw(() => DoubleClick(Named<DataGridView>(trial, "grid"), 0)), (Is<SinglePageForm>(), f =>
                {
                    var page = ((SinglePageForm)f).Page;
                    Click(page, "btnState");
                    Click(page, "btnCost");
                    improvement = Named<Label>(page, "lblImprovement").Text;
                    Click(f, "btnOk");
                }), Pick<ToolConsultingTrialState>(x => x == ToolConsultingTrialState.Adopted), MachineTime(2.5m), (Is<RegistProposalToolForm>(), f =>
                {
                    // adopted: the proposed tool is registered to the machine's tools under a new number
                    Named<NumericBox>(f, "numToolNo").Value = 7;
                    f.ValidateChildren();
                    Click(f, "btnOk");
                }));
                Assert.Equal(ToolConsultingState.Started, seq.Info.State);

                // every trial has its result: the client completes the consulting on its page
                var page = Show(seq, new ConsultingPage()).CurrentPage;
                Play(() => Click(page, "btnPrimary"), Answer("OK"));
                Viewer.Setup(x => x.Service).Returns(Service);
            }
            Assert.Equal("25%", improvement);

            var stored = Service.GetToolConsultingInfo(id);
            var item = stored.Items.Single();
            Assert.Equal(ToolConsultingState.Completed, stored.State);
            Assert.Equal(("Coated end mill, 20 % higher feed", true, "admin"), (item.Proposal.Summary, item.Proposal.Completed, item.Proposal.UpdateUser));
            var basic = item.Current.Cost.Basic;
            Assert.Equal((300.0, 30.0, -8400000.0), (item.Proposal.Cost.ToCalc(basic).TotalCost, item.Proposal.Cost.ToCalc(basic).RatioToTarget, item.Proposal.Cost.ToCalc(basic).AnnualImproveAmount));
            Assert.Equal((ToolConsultingTrialState.Adopted, "operator", 250.0), (item.Trial.State, item.Trial.UpdateUser, item.Trial.Cost.ToCalc(basic).TotalCost));
            var tools = new Tools();
            Assert.True(tools.Read(Path.Combine(DataDir, "files", "mc-001", "Config", "Tools.ini")));
            Assert.Equal("End mill D10", tools.First.Values.Single(x => x.No == 7).Name);
        }

        [Fact]
        public void The_machine_pages_torque_curve_is_edited_in_the_viewers_dialog()
        {
            var viewer = (IViewer)Activator.CreateInstance(typeof(KMV.Program).Assembly.GetType("EvlaTix.KMV.ViewerForPlugin"), true);
            Viewer.Setup(x => x.ShowAxisTorqueCharaForm(It.IsAny<List<AxisTorqueChara>>(), It.IsAny<bool>(), It.IsAny<bool>()))
                .Returns<List<AxisTorqueChara>, bool, bool>((charas, edit, image) => viewer.ShowAxisTorqueCharaForm(charas, edit, image));
            var seq = Seq();
            seq.Info.Mc.McId = "mc-001";
            var page = Show(seq, new McProcessPage()).CurrentPage;
            var shown = new List<string>();
            Play(() => Named<Button>(page, "btnTorqueChara").PerformClick(), (Is<KMV.Forms.AxisTorqueCharaForm>(), f =>
            {
                var grid = Named<DataGridView>(f, "dgv");
                grid.Rows.Add("6000", "20.5");
                grid.Rows.Add("1500", "80");
                grid.Rows.Add("1500x", "80");
                Click(f, "btnOk");
            }), Answer("OK", shown.Add), (Is<KMV.Forms.AxisTorqueCharaForm>(), f =>
            {
                Named<DataGridView>(f, "dgv").Rows.RemoveAt(2);
                Click(f, "btnOk");
            }));

            Assert.Equal("Enter the spindle rev as a whole number and the torque as a number.", shown.Last());
            var chara = seq.Info.Mc.TorqueChara;
            Assert.True(chara.Enabled);
            Assert.Equal(new[] { (1500, 80.0), (6000, 20.5) }, chara.Charas.Select(x => (x.MainAxisRev, x.Torque)));
        }

        [Fact]
        public void The_makers_chat_message_is_read_in_the_consultings_chat()
        {
            var stored = Store("mc-001", "Sample Works", "visitor");
            Assert.NotEqual("", stored.ChatThreadId);
            // the maker posts in the consulting's thread from his own session
            using (var maker = Login("visitor", "visit"))
                maker.AddChatMessage(new AddChatMessageArgs { ThreadId = stored.ChatThreadId, Text = "Please send a photo of the chipping.", CreaterName = "Tanaka" });

            var seq = Seq();
            seq.Show(stored.Id);
            var chat = new ChatView { Dock = DockStyle.Fill };
            chat.Init(seq);
            chat.Draw();

            Assert.Equal(new[] { "Tanaka: Please send a photo of the chipping." }, Named<ListBox>(chat, "lstMessages").Items.Cast<string>());
            Assert.True(Named<Button>(chat, "btnSend").Enabled);
        }

        [Fact]
        public void The_addresses_that_get_the_consultings_mails_are_stored_from_the_consulting_page()
        {
            var seq = Seq();
            seq.Show(Store("mc-001", "Sample Works", "visitor").Id);
            var page = Show(seq, new ConsultingPage()).CurrentPage;
            Play(() => Click(page, "btnRecipientMails"), (Is<RecipientMailsForm>(), f =>
            {
                Named<TextBox>(f, "txtMails").Text = "sato@sample.example\r\n\r\n kato@sample.example \r\nsato@sample.example";
                Click(f, "btnOk");
            }));
            Assert.Equal(new[] { "sato@sample.example", "kato@sample.example" }, Service.GetToolConsultingRecipientInfo(seq.Info.Id).MailAddresses);

            // opened again, the form shows them
            var shown = "";
            Play(() => Click(page, "btnRecipientMails"), (Is<RecipientMailsForm>(), f => { shown = Named<TextBox>(f, "txtMails").Text; Click(f, "btnOk"); }));
            Assert.Equal("sato@sample.example" + Environment.NewLine + "kato@sample.example", shown);
        }

        [Fact]
        public void An_empty_chat_message_is_refused_with_its_message()
        {
            var seq = Seq();
            seq.Show(Store("mc-001", "Sample Works", "visitor").Id);
            var chat = new ChatView();
            chat.Init(seq);
            var ex = Assert.ThrowsAny<Exception>(() => Click(chat, "btnSend"));
            Assert.Equal("Enter a message.", ex.Message);
        }

        [Fact]
        public void A_tool_is_applied_to_the_machine_only_while_no_other_user_holds_its_tool_management()
        {
            var other = Login("operator", "op-pass");
            other.StartToolManageLock("mc-001");
            var seq = Seq();
            seq.Info.Mc.McId = "mc-001";
            // the tool chosen on the tool page (tool 2 of the machine's tools), then its name changed
            var tool = new ToolConsultingToolInfo();
            Play(() => seq.SelectTool(null, tool), (Is<KmSelectForm<Tool>>(), f =>
            {
                var select = (KmSelectForm<Tool>)f;
                select.SelectedValue = select.Items.Single(x => x.Value.No == 2).Value;
                Find<Button>(f).First(x => x.Text == "OK").PerformClick();
            }));
            Assert.Equal((2, "Drill D8", 8.0), (tool.No, tool.Name, tool.Dia));
            tool.Name = "Drill D8 coated";
            var messages = new List<string>();
            var applied = true;
            Play(() => applied = seq.ApplyToolToMc(tool), Answer("Yes"), Answer("Cancel", messages.Add));
            Assert.False(applied);
            Assert.Equal("The tool management of this machine is being used by another user.", messages.Single());

            other.EndToolManageLock("mc-001");
            other.Dispose();
            Play(() => applied = seq.ApplyToolToMc(tool), Answer("Yes"));
            Assert.True(applied);
            var sent = new Tools();
            Assert.True(sent.Read(Path.Combine(DataDir, "files", "mc-001", "Config", "Tools.ini")));
            Assert.Equal("Drill D8 coated", sent.First.Values.Single(x => x.No == 2).Name);
        }

        [Fact]
        public void MenuAndShareFile()
        {
            var plugin = new ViewerPlugin();
            var item = Assert.Single(plugin.GetMenuItems());
            Assert.Equal(MenuCategory.Approval, item.Category);
            Assert.Equal(ViewerPlugin.MenuId, item.MenuId);

            // The share file carries the consulting's id; a file of another plug-in is not read
            var file = Path.Combine(DataDir, "consulting.komv");
            new ToolConsultingShareConfig { Id = "c-1" }.Write(file);
            var read = Assert.IsType<ToolConsultingShareConfig>(plugin.ReadShareConfig(ToolConsultingShareConfig.Guid, file));
            Assert.Equal("c-1", read.Id);
            Assert.Null(plugin.ReadShareConfig(ToolLifeMonitorShareConfig.Guid, file));
        }

        [Fact]
        public void StoredConsultingsAreSearched()
        {
            var first = Store("mc-001", "Sample Works", "visitor");
            Store("mc-002", "Sample Works", "visitor");
            Assert.Equal(ToolConsultingState.ShareWait, first.State);
            Assert.Equal("Longer tool life", Service.GetToolConsultingInfo(first.Id).Items[0].Current.Theme);

            // An update made on an older copy is refused and the stored one comes back
            var stale = Service.GetToolConsultingInfo(first.Id);
            Service.UpdateToolConsultingInfo(new UpdateToolConsultingInfoArgs { Info = Service.GetToolConsultingInfo(first.Id), ForStarted = true });
            var refused = Service.UpdateToolConsultingInfo(new UpdateToolConsultingInfoArgs { Info = stale, ForCompleted = true });
            Assert.False(refused.IsSuccesss);
            Assert.Equal(ToolConsultingState.Consulting, refused.Info.State);

            var seq = new ConsultingSearchSeq();
            seq.RefreshConsultingInfos();
            Assert.Equal(2, seq.GetFilterdItems().Count);
            seq.Config.McEnable = true;
            seq.Config.Mcs = new List<string> { "mc-002" };
            Assert.Equal("mc-002", Assert.Single(seq.GetFilterdItems()).Mc.McId);
            seq.Config.StateEnable = true;
            seq.Config.States = new List<ToolConsultingState> { ToolConsultingState.Consulting };
            Assert.Empty(seq.GetFilterdItems());
        }

        /// <summary>Clicks the grid's cell as the user does (the mouse pressed and let go on it)</summary>
        static void ClickCell(DataGridView grid, int row)
        {
            var cell = grid.GetCellDisplayRectangle(0, row, false);
            foreach (var name in new[] { "OnMouseDown", "OnMouseUp" })
                typeof(DataGridView).GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance)
                    .Invoke(grid, new object[] { new MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0) });
        }

        [Fact]
        public void A_consulting_is_opened_from_the_start_pages_list()
        {
            var wanted = Store("mc-002", "Sample Works", "visitor");
            Store("mc-001", "Sample Works", "visitor");
            var seq = Seq();
            var frame = Show(seq, new StartPage());
            Play(() => Click(frame.CurrentPage, "btnOpen"), (Is<ConsultingSelectForm>(), form =>
            {
                var grid = Named<DataGridView>(form, "dgv");
                var until = DateTime.Now.AddSeconds(10);
                while (grid.RowCount < 2 && DateTime.Now < until) Application.DoEvents();
                var row = grid.Rows.Cast<DataGridViewRow>().Single(x => ((ToolConsultingInfo)x.Tag).Id == wanted.Id).Index;
                ClickCell(grid, row);
                Assert.Equal(wanted.Id, ((ConsultingSelectForm)form).SelectedItem.Id);
                // a double-click on the row opens it as OK does
                DoubleClick(grid, row);
            }));
            Assert.IsType<ConsultingPage>(frame.CurrentPage);
            Assert.Equal((wanted.Id, "mc-002", ToolConsultingState.Requested), (seq.Info.Id, seq.Info.Mc.McId, seq.Info.State));
        }

        /// <summary>
        /// A requested consulting waits for both sides to approve the sharing of its data: each approves with the token that
        /// the server's approval mail carries (here its file), in its own session; the maker then starts it on the consulting page
        /// </summary>
        [Fact]
        public void The_maker_starts_the_consulting_once_the_client_and_the_maker_approved_the_sharing()
        {
            var stored = Store("mc-001", "Sample Works", "visitor");
            var tokens = File.ReadAllLines(Path.Combine(DataDir, "tool_consulting_approvals.tsv")).Select(x => x.Split('\t'))
                .Where(x => x[1] == stored.Id).ToDictionary(x => x[2], x => x[0]);
            using (var maker = Login("visitor", "visit"))
            {
                Viewer.Setup(x => x.Service).Returns(maker);
                var seq = Seq();
                seq.Show(stored.Id);
                var page = Show(seq, new ConsultingPage()).CurrentPage;
                Assert.Equal("Start the consulting", Named<Button>(page, "btnPrimary").Text);
                var ex = Assert.ThrowsAny<Exception>(() => Click(page, "btnPrimary"));
                Assert.Equal("Both the client and the maker must approve the sharing.", ex.Message);

                // the client's token is the client's alone
                Assert.ThrowsAny<Exception>(() => maker.ApproveToolConsultingInfo(tokens["Client"]));
                Service.ApproveToolConsultingInfo(tokens["Client"]);
                maker.ApproveToolConsultingInfo(tokens["Maker"]);

                // opened again, the maker sees both approvals, enters his name and address and starts it
                seq = Seq();
                seq.Show(stored.Id);
                page = Show(seq, new ConsultingPage()).CurrentPage;
                var share = Named<DataGridView>(Find<ShareInfoView>(page).Single(), "grid");
                Assert.Equal(("Approved", "Approved"), (share[3, 0].Value, share[3, 1].Value));
                share[1, 2].Value = "Tanaka";
                share[3, 2].Value = "tanaka@tools.example";
                var messages = new List<string>();
                Play(() => Click(page, "btnPrimary"), Answer("OK", messages.Add));
                Assert.Equal("The consulting was started.", messages.Single());
                Viewer.Setup(x => x.Service).Returns(Service);
            }
            var started = Service.GetToolConsultingInfo(stored.Id);
            Assert.Equal((ToolConsultingState.Consulting, true, "Tanaka", "tanaka@tools.example"), (started.State, started.Started, started.Maker.UserName, started.Maker.MailAddress));
            Assert.True(started.Client.Approved && started.Maker.Approved);
        }

        /// <summary>
        /// The client's own post in the consulting's chat (ChatView, shown beside the wizard only): sent to the thread and read
        /// back into the list; the post's last step, the wizard's redraw (Form.Draw), has no form here (Mono can't load it)
        /// and gives its error box
        /// </summary>
        [Fact]
        public void The_clients_own_chat_post_is_sent_and_listed()
        {
            var seq = Seq();
            seq.Show(Store("mc-001", "Sample Works", "visitor").Id);
            var chat = new ChatView();
            chat.Init(seq);
            Named<TextBox>(chat, "txtMessage").Text = "Photo attached";
            var redrawError = "";
            Play(() =>
            {
                Click(chat, "btnSend");
                var until = DateTime.Now.AddSeconds(10);
                while (redrawError == "" && DateTime.Now < until) Application.DoEvents();
            }, (IsMessage, box => { redrawError = MessageOf(box); box.Close(); }));
            Assert.Contains("Object reference", redrawError);
            chat.Draw();
            Assert.Equal(new[] { "Sato Ichiro: Photo attached" }, Named<ListBox>(chat, "lstMessages").Items.Cast<string>());
            Assert.Equal("", Named<TextBox>(chat, "txtMessage").Text);
            using (var maker = Login("visitor", "visit"))
                Assert.Equal("Photo attached", maker.GetChatMessages(seq.Info.ChatThreadId).Messageses.Single().Text);
        }
        /// <summary>The consulting page's Excel output, to the file chosen in the save dialog</summary>
        [Fact]
        public void The_consulting_page_writes_its_common_and_item_information_to_Excel()
        {
            var info = Store("mc-001", "Sample Works", "visitor");
            info.Items[0].Current.Tool.No = 1;
            info.Items[0].Current.Tool.Name = "End mill D10";
            info = Service.UpdateToolConsultingInfo(new UpdateToolConsultingInfoArgs { Info = info }).Info;
            var seq = Seq();
            seq.Show(info.Id);
            var page = Show(seq, new ConsultingPage()).CurrentPage;
            var file = Path.Combine(DataDir, "consulting.xlsx");
            Play(() => Click(page, "btnExcelWrite"), (f => f.GetType().FullName.Contains("CommonDialog"), f =>
            {
                Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
            }));
            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = book.Workbook.Worksheets.Single();
                var cells = Enumerable.Range(1, sheet.Dimension.End.Row).Select(r => sheet.Cells[r, 1].Text + "|" + sheet.Cells[r, 2].Text).ToList();
                // one sheet an item (its tab's name): the common information, two rows apart, then the item's current state
                Assert.StartsWith("Item 1", sheet.Name);
                Assert.Equal(new[] { "Client|Sample Works Admin Test", "Tool maker|Other Tools " }, cells.Take(2));
                Assert.Equal(new[] { "Tool|1 End mill D10", "Theme|Longer tool life" }, cells.Skip(10).Take(2));
            }
        }
        /// <summary>
        /// The client asks for a next proposal in the trial (its state «next proposal»): the maker's trial view offers
        /// «Next proposal», which keeps the tried proposal in the item's histories and starts a new one from it; the
        /// proposal view's «Histories (1)» lists it
        /// </summary>
        [Fact]
        public void A_next_proposal_keeps_the_tried_one_in_the_items_histories()
        {
            var info = new ToolConsultingInfo { Requested = true };
            info.Client.LoginId = "operator";
            info.Maker.LoginId = "admin";
            info.Mc.McId = "mc-001";
            info.Items.Add(new ToolConsultingItemInfo());
            var item = info.Items[0];
            item.Current.Theme = "Longer tool life";
            item.Proposal.Summary = "Coated end mill";
            item.Proposal.Tool.Name = "End mill D10 coated";
            item.Proposal.Completed = true;
            item.Trial.State = ToolConsultingTrialState.NextProposal;
            var id = Service.UpdateToolConsultingInfo(new UpdateToolConsultingInfoArgs { Info = info }).Info.Id;

            var maker = Seq();
            maker.Show(id);
            var trial = new TrialInfoView { Dock = DockStyle.Fill };
            var host = new Form { Size = new Size(1300, 700) };
            host.Controls.Add(trial);
            Forms.Add(host);
            host.Show();
            trial.Init(maker, maker.Info.Items[0]);
            Assert.True(Named<Button>(trial, "btnNextProposal").Visible);
            // the wizard's redraw ends the click (see EndsInRedraw); a message box that follows it is closed
            var closer = new Timer { Interval = 100 };
            closer.Tick += (s, e) => Application.OpenForms.Cast<Form>().Where(IsMessage).ToList().ForEach(x => x.Close());
            closer.Start();
            EndsInRedraw(() => Click(trial, "btnNextProposal"));
            closer.Stop();

            var stored = Service.GetToolConsultingInfo(id).Items.Single();
            var history = stored.Histories.Single();
            Assert.Equal(("Coated end mill", ToolConsultingTrialState.NextProposal), (history.Proposal.Summary, history.Trial.State));
            Assert.Equal(("End mill D10 coated", false, ToolConsultingTrialState.None), (stored.Proposal.Tool.Name, stored.Proposal.Completed, stored.Trial.State));

            var proposal = new ProposalInfoView { Dock = DockStyle.Fill };
            host.Controls.Add(proposal);
            proposal.Init(maker, stored);
            Assert.Equal("Histories (1)", Named<Button>(proposal, "btnHistories").Text);
            var views = 0;
            Play(() => Click(proposal, "btnHistories"), (Is<HistoryForm>(), f => { views = Find<HistoryView>(f).Count(); Click(f, "btnCancel"); }));
            Assert.Equal(1, views);
        }
        [Fact]
        public void A_consulting_is_deleted_from_the_list_after_its_confirmation()
        {
            var deleted = Store("mc-002", "Sample Works", "visitor");
            var kept = Store("mc-001", "Sample Works", "visitor");
            var frame = Show(Seq(), new StartPage());
            var messages = new List<string>();
            var left = 0;
            Play(() => Click(frame.CurrentPage, "btnOpen"), (Is<ConsultingSelectForm>(), form =>
            {
                var grid = Named<DataGridView>(form, "dgv");
                var until = DateTime.Now.AddSeconds(10);
                while (grid.RowCount < 2 && DateTime.Now < until) Application.DoEvents();
                ClickCell(grid, grid.Rows.Cast<DataGridViewRow>().Single(x => ((ToolConsultingInfo)x.Tag).Id == deleted.Id).Index);
                Click(form, "btnDelete");
                until = DateTime.Now.AddSeconds(10);
                while (grid.RowCount > 1 && DateTime.Now < until) Application.DoEvents();
                left = grid.RowCount;
                Click(form, "btnCancel");
            }), Answer("OK", messages.Add));
            Assert.Equal("Delete the selected consulting?", messages.Single());
            Assert.Equal(1, left);
            Assert.Equal(kept.Id, Service.GetToolConsultingInfos().Single().Id);
            Assert.IsType<StartPage>(frame.CurrentPage);
        }
    }
}
