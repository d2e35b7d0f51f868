using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.McAccidentStatusPlugin;
using EvlaTix.McAccidentStatusPlugin.Forms;
using GalleVio.McAccidentStatus2;
using Moq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The breakdown and repair status (part 058): opened by its menu item, the breakdowns of the sample data edited through its own forms</summary>
    [Collection("Viewer")]
    public class McAccidentStatusTests : PluginJobTest
    {
        readonly string DocDir = Path.Combine(Path.GetTempPath(), "vpb-acc-" + Guid.NewGuid().ToString("N"));

        public McAccidentStatusTests()
        {
            var (mcs, _) = Service.GetAllMcInfosAndFullAccessMcIds();
            Viewer.Setup(x => x.ServerInfo).Returns(() => Service.ServerInfo);
            Viewer.Setup(x => x.DbManager.GetMcList(false, true, false, false, false)).Returns(() => mcs.ToMachineInfos());
            Viewer.Setup(x => x.DocPath).Returns(DocDir);
            // The status window is an MDI child in the viewer; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            // The plug-in's settings as at a first start, searching back 60 months (the sample breakdowns are of 2026)
            var config = (Config)new McAccidentStatusPlugin.ViewerPlugin().GetConfig();
            config.CopyFrom(new Config());
            config.SearchCond.MonthsAgo = 60;
        }

        public override void Dispose()
        {
            base.Dispose();
            if (Directory.Exists(DocDir)) Directory.Delete(DocDir, true);
        }

        static System.Action OpenByMenu()
        {
            var item = new McAccidentStatusPlugin.ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Breakdown and repair status", item.Text);
            return () => item.Action();
        }

        static McAccident2TableColumns[] Rows(Form main) =>
            Named<DataGridView>(main, "dgv").Rows.Cast<DataGridViewRow>().Select(x => (McAccident2TableColumns)x.DataBoundItem).ToArray();

        /// <summary>Picks the machine shown in the main screen's machine box</summary>
        static void ShowMachine(Form main, string mcId)
        {
            var box = Named<ComboBox>(main, "cboMc");
            box.SelectedItem = box.Items.Cast<Nameable<MachineInfo>>().Single(x => x.Value.McId == mcId);
        }

        /// <summary>Clicks a button of the main screen's list whose job may end as cancelled (a dialog closed without saving)</summary>
        static void ClickInList(Form main, string button, string accidentId = null)
        {
            var dgv = Named<DataGridView>(main, "dgv");
            if (accidentId != null)
            {
                dgv.ClearSelection();
                dgv.Rows.Cast<DataGridViewRow>().Single(x => ((McAccident2TableColumns)x.DataBoundItem).Info.Id == accidentId).Selected = true;
            }
            try { Click(main, button); }
            catch (OperationCanceledException) { }
        }

        static void Confirm(Form box) => ((IMsgBoxForm)box).ClickFirstButton();

        static void FillRequest(Form f, string subject)
        {
            Named<TextBox>(f, "txtClientCenter").Text = "Machining";
            Named<TextBox>(f, "txtClientGroup").Text = "Team C";
            Named<TextBox>(f, "txtClientName").Text = "Kato";
            Named<TextBox>(f, "txtSubject").Text = subject;
        }

        [Fact]
        public void The_menu_item_opens_the_breakdowns_of_the_machines_newest_first_and_a_picked_machine_shows_its_own()
        {
            string[][] all = null;
            string[] mc1 = null;
            Play(OpenByMenu(),
                (Is<McAccident2MainForm>(), f =>
                {
                    all = Rows(f).Select(x => new[] { x.Subject, x.State, x.McName, x.OpeType }).ToArray();
                    ShowMachine(f, "mc-001");
                    mc1 = Rows(f).Select(x => x.Subject).ToArray();
                    f.Close();
                }));

            Assert.Equal(new[]
            {
                new[] { "Coolant leak", "Requested", "MC-2 Horizontal center", "Production Decline" },
                new[] { "Spindle alarm 1001", "Repairing", "MC-1 Vertical center", "Production Down" },
                new[] { "ATC arm jam", "Completed", "MC-1 Vertical center", "Production Down" },
            }, all);
            Assert.Equal(new[] { "Spindle alarm 1001", "ATC arm jam" }, mc1);
        }

        [Fact]
        public void A_breakdown_marked_repaired_is_saved_with_its_cause_and_the_staffs_hours_and_read_back()
        {
            string asked = null, state = null;
            Play(OpenByMenu(),
                (Is<McAccident2MainForm>(), f => ClickInList(f, "btnEdit", "acc-001")),
                (Is<McAccident2EditForm>(), f =>
                {
                    Named<TextBox>(f, "txtFailureCause").Text = "Worn encoder cable";
                    Click(f, "btnRepaired");
                }),
                (IsMessage, f => { asked = MessageOf(f); Confirm(f); }),
                // once the list is read again
                (f => f is McAccident2MainForm && Rows(f).Single(x => x.Info.Id == "acc-001").State != "Repairing", f =>
                {
                    state = Rows(f).Single(x => x.Info.Id == "acc-001").State;
                    f.Close();
                }));

            Assert.Contains("The status becomes Repaired.", asked);
            Assert.Equal("Repaired", state);
            var saved = Service.GetMcAccident2Info("acc-001");
            Assert.Equal((McAccident2StateType.Repaired, "Worn encoder cable"), (saved.State, saved.Status.FailureCause));
            // the total hours were unset: filled with the staff's hours
            Assert.Equal(7.75, saved.Status.TotalHours);
        }

        [Fact]
        public void A_request_for_the_machine_shown_is_registered_with_its_photo_and_listed()
        {
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop));
            var png = Path.Combine(DataDir, "leak.png");
            using (var bitmap = new System.Drawing.Bitmap(64, 48)) bitmap.Save(png, System.Drawing.Imaging.ImageFormat.Png);
            string asked = null;
            string[] photos = null, listed = null;
            Play(OpenByMenu(),
                (Is<McAccident2MainForm>(), f => { ShowMachine(f, "mc-002"); ClickInList(f, "btnAddAccident"); }),
                (Is<McAccident2RequestForm>(), f => Click(f, "btnAddPhoto")),
                // the open dialog: the file's path typed, then Open
                (f => Find<Button>(f).Any(b => b.Text.Replace("&", "") == "Open"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = png;
                    Find<Button>(f).First(b => b.Text.Replace("&", "") == "Open").PerformClick();
                }),
                (f => f is McAccident2RequestForm && Named<DataGridView>(f, "dgvPhotos").Rows.Count == 1, f =>
                {
                    photos = Named<DataGridView>(f, "dgvPhotos").Rows.Cast<DataGridViewRow>().Select(x => x.Cells["colFileName"].Value.ToString()).ToArray();
                    FillRequest(f, "Hydraulic pressure low");
                    Click(f, "btnOk");
                }),
                (IsMessage, f => { asked = MessageOf(f); Confirm(f); }),
                (f => f is McAccident2MainForm && Rows(f).Length == 2, f => { listed = Rows(f).Select(x => x.Subject).ToArray(); f.Close(); }));

            Assert.Equal(new[] { "leak.jpg" }, photos);
            // no recipients: the confirmation says so
            Assert.Contains("These are not entered:", asked);
            Assert.Equal(new[] { "Hydraulic pressure low", "Coolant leak" }, listed);
            var added = Service.SearchMcAccident2Infos(new GalleVio.ServiceArgses.SearchMcAccident2InfoArgs { McIds = { "mc-002" } })
                .Single(x => x.Request.Subject == "Hydraulic pressure low");
            Assert.Equal((McAccident2StateType.Requested, "Kato", "Team C"), (added.State, added.Request.ClientName, added.Request.ClientGroup));
            Assert.True(added.RequestedDate > DateTimeOffset.Now.AddMinutes(-5));
            var photo = added.Docs.Files.Single();
            Assert.Equal((McAccident2DocumentType.Inspect, "leak.jpg"), (photo.Type, photo.Title));
            var jpeg = Service.GetMcAccident2Document(new GalleVio.ServiceArgses.GetMcAccident2DocumentArgs { AccidentId = added.Id, File = photo }).DataBytes;
            Assert.Equal(new byte[] { 0xFF, 0xD8 }, jpeg.Take(2));
        }

        [Fact]
        public void A_save_over_another_users_newer_one_asks_and_overwrites_it()
        {
            string[] asked = null;
            var messages = new System.Collections.Generic.List<string>();
            Play(OpenByMenu(),
                (Is<McAccident2MainForm>(), f => ClickInList(f, "btnEdit", "acc-002")),
                (Is<McAccident2EditForm>(), f =>
                {
                    // another user saves the breakdown meanwhile
                    var other = Service.GetMcAccident2Info("acc-002");
                    other.Request.Notices = "Checked by the night shift";
                    Service.UpdateMcAccident2Info(new GalleVio.ServiceArgses.UpdateMcAccident2InfoArgs { Accident = other });
                    Named<TextBox>(f, "txtSubject").Text = "Coolant leak at the pump";
                    Click(f, "btnSave");
                }),
                (IsMessage, f => { messages.Add(MessageOf(f)); Confirm(f); }),
                (IsMessage, f => { messages.Add(MessageOf(f)); Confirm(f); }),
                (Is<McAccident2MainForm>(), f => f.Close()));

            asked = messages.ToArray();
            Assert.Contains("Save?", asked[0]);
            Assert.Contains("Another user saved it first. Overwrite?", asked[1]);
            var saved = Service.GetMcAccident2Info("acc-002");
            Assert.Equal(("Coolant leak at the pump", ""), (saved.Request.Subject, saved.Request.Notices));
        }

        [Fact]
        public void Mail_recipients_picked_for_a_request_are_saved_listed_and_offered_for_the_next_request()
        {
            string[] recipients = null, next = null;
            string mails = null;
            Play(OpenByMenu(),
                (Is<McAccident2MainForm>(), f => { ShowMachine(f, "mc-002"); ClickInList(f, "btnAddAccident"); }),
                (Is<McAccident2RequestForm>(), f => { FillRequest(f, "Chuck pressure alarm"); Click(f, "btnMailAdd"); }),
                (Is<KMLib.MailGroups.MailAddressInputAndGroupSelectForm>(), f =>
                {
                    Named<TextBox>(f, "txtAddresses").Text = "night@example.com\nline-b@example.com";
                    var groups = Named<CheckedListBox>(f, "lstGroups");
                    groups.SetItemChecked(groups.Items.Cast<GalleVio.SqlServerModel.MailGroupInfo>().ToList().FindIndex(x => x.GroupName == "Maintenance"), true);
                    Click(f, "btnOk");
                }),
                // once the add button's handler has listed them
                (f => f is McAccident2RequestForm && Named<DataGridView>(f, "dgvMail").Rows.Count == 3, f =>
                {
                    recipients = Named<DataGridView>(f, "dgvMail").Rows.Cast<DataGridViewRow>().Select(x => x.Cells[0].Value.ToString()).ToArray();
                    // the second address taken off again
                    var dgv = Named<DataGridView>(f, "dgvMail");
                    dgv.ClearSelection();
                    dgv.Rows[2].Selected = true;
                    Click(f, "btnMailDel");
                }),
                (IsMessage, Confirm),
                (Is<McAccident2RequestForm>(), f => Click(f, "btnOk")),
                (IsMessage, Confirm),
                (f => f is McAccident2MainForm && Rows(f).Any(x => x.Subject == "Chuck pressure alarm"), f =>
                {
                    mails = Rows(f).Single(x => x.Subject == "Chuck pressure alarm").Mails;
                    ClickInList(f, "btnAddAccident");
                }),
                (Is<McAccident2RequestForm>(), f =>
                {
                    next = Named<DataGridView>(f, "dgvMail").Rows.Cast<DataGridViewRow>().Select(x => x.Cells[0].Value.ToString()).ToArray();
                    f.Close();
                }),
                (Is<McAccident2MainForm>(), f => f.Close()));

            Assert.Equal(new[] { "[Group] Maintenance", "night@example.com", "line-b@example.com" }, recipients);
            Assert.Equal("Maintenance, night@example.com", mails);
            Assert.Equal(new[] { "[Group] Maintenance", "night@example.com" }, next);
            var saved = Service.SearchMcAccident2Infos(new GalleVio.ServiceArgses.SearchMcAccident2InfoArgs { McIds = { "mc-002" } })
                .Single(x => x.Request.Subject == "Chuck pressure alarm");
            Assert.Equal(new[] { "grp-maint" }, saved.Request.Mails.GroupIdList);
            Assert.Equal(new[] { "night@example.com" }, saved.Request.Mails.AddressList);
        }

        [Fact]
        public void Staff_work_hours_entered_from_a_staff_list_are_saved_with_the_total_and_read_back()
        {
            string listName = null;
            Play(OpenByMenu(),
                (Is<McAccident2MainForm>(), f => ClickInList(f, "btnEdit", "acc-001")),
                (Is<McAccident2EditForm>(), f => Click(f, "btnStaffWork")),
                (Is<McAccident2StaffWorkForm>(), f => Click(f, "btnSwitchList")),
                (Is<McAccident2StaffListForm>(), f =>
                {
                    var lists = Named<ListBox>(f, "lstLists");
                    lists.SelectedItem = lists.Items.Cast<GalleVio.SqlServerModel.McAccident2StaffList>().Single(x => x.Name == "Maintenance team 1");
                    Click(f, "btnOk");
                }),
                // once the switch button's handler has read the list
                (f => f is McAccident2StaffWorkForm && Named<Label>(f, "lblStaffListName").Text == "Maintenance team 1", f =>
                {
                    listName = Named<Label>(f, "lblStaffListName").Text;
                    Click(f, "btnAdd");
                    var dgv = Named<DataGridView>(f, "dgv");
                    var row = dgv.Rows[dgv.Rows.Count - 1];
                    row.Cells["colStaffName"].Value = "Takahashi";
                    row.Cells["colRepair"].Value = 1.5m;
                    Click(f, "btnOk");
                }),
                // once the staff button's handler has taken the hours: the repair hours' sum 2 + 2 + 1.5
                (f => f is McAccident2EditForm && Named<DataGridView>(f, "dgvStaffWork").Rows[1].Cells["colRepair"].Value as string == "5.50", f =>
                {
                    Click(f, "btnAutoTotalHours");
                    Click(f, "btnSave");
                }),
                (IsMessage, Confirm),
                (Is<McAccident2MainForm>(), f => f.Close()));

            Assert.Equal("Maintenance team 1", listName);
            var status = Service.GetMcAccident2Info("acc-001").Status;
            Assert.Equal("Sato|Suzuki|Takahashi", string.Join("|", status.StaffWorks.Select(x => x.StaffName)));
            Assert.Equal(1.5, status.StaffWorks[2].Repair);
            Assert.Equal(9.25, status.TotalHours);
        }

        [Fact]
        public void A_document_attached_to_a_breakdown_is_listed_stored_and_read_back()
        {
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop));
            var pdf = Path.Combine(DataDir, "Repair request.pdf");
            File.WriteAllText(pdf, "%PDF-1.4 repair request");
            string[] listed = null;
            string exists = null;
            Play(OpenByMenu(),
                (Is<McAccident2MainForm>(), f => ClickInList(f, "btnEdit", "acc-002")),
                (Is<McAccident2EditForm>(), f => Click(f, "btnRegistDocs")),
                (Is<McAccident2DocumentForm>(), f =>
                    Click(Find<McAccident2DocumentInfosView>(f).Single(x => x.Type == McAccident2DocumentType.RequestDoc), "btnAdd")),
                // the open dialog: the file's path typed over the offered name, then Open
                (f => Find<Button>(f).Any(b => b.Text.Replace("&", "") == "Open"), f =>
                {
                    Find<ComboBox>(f).First(x => x.Text == "*").Text = pdf;
                    Find<Button>(f).First(b => b.Text.Replace("&", "") == "Open").PerformClick();
                }),
                // the form stays open under the dialog: its next step waits for the file listed
                (f => f is McAccident2DocumentForm && Find<McAccident2DocumentInfoView>(f).Any(), f =>
                {
                    listed = Find<McAccident2DocumentInfoView>(Find<McAccident2DocumentInfosView>(f).Single(x => x.Type == McAccident2DocumentType.RequestDoc))
                        .Select(x => Named<Control>(x, "lblTitle").Text).ToArray();
                    Click(f, "btnOk");
                }),
                (f => f is McAccident2EditForm && Named<Label>(f, "lblDocsExist").Text == "Registered", f => { exists = Named<Label>(f, "lblDocsExist").Text; Click(f, "btnStartRepaire"); }),
                (IsMessage, Confirm),
                (Is<McAccident2MainForm>(), f => f.Close()));

            Assert.Equal(new[] { "Repair request.pdf" }, listed);
            Assert.Equal("Registered", exists);
            var saved = Service.GetMcAccident2Info("acc-002");
            Assert.Equal(McAccident2StateType.Repairing, saved.State);
            var file = saved.Docs.Files.Single();
            Assert.Equal((McAccident2DocumentType.RequestDoc, "Repair request.pdf"), (file.Type, file.Title));
            var read = Service.GetMcAccident2Document(new GalleVio.ServiceArgses.GetMcAccident2DocumentArgs { AccidentId = "acc-002", File = file });
            Assert.Equal("%PDF-1.4 repair request", System.Text.Encoding.ASCII.GetString(read.DataBytes));
        }

        [Fact]
        public void A_request_without_its_client_is_refused_with_its_message_and_the_form_stays_open()
        {
            string message = null;
            bool open = false;
            Play(OpenByMenu(),
                (Is<McAccident2MainForm>(), f => { ShowMachine(f, "mc-002"); ClickInList(f, "btnAddAccident"); }),
                (Is<McAccident2RequestForm>(), f =>
                {
                    Named<TextBox>(f, "txtSubject").Text = "Noise";
                    try { Click(f, "btnOk"); }
                    catch (Exception ex) { message = ex.Message; }
                    open = f.Visible;
                    f.DialogResult = DialogResult.Cancel;
                }),
                (Is<McAccident2MainForm>(), f => f.Close()));

            Assert.Equal("Enter the requesting center, group and client.", message);
            Assert.True(open);
            Assert.Single(Service.SearchMcAccident2Infos(new GalleVio.ServiceArgses.SearchMcAccident2InfoArgs { McIds = { "mc-002" } }));
        }

        [Fact]
        public void Editing_a_rejected_breakdown_refuses_the_administrator_password_typed_in_other_letter_case()
        {
            string refused = null;
            var readOnly = false;
            Play(OpenByMenu(),
                (Is<McAccident2MainForm>(), f => ClickInList(f, "btnEdit", "acc-002")),
                (Is<McAccident2EditForm>(), f => Click(f, "btnRejected")),
                (IsMessage, Confirm),
                (f => f is McAccident2MainForm && Rows(f).Single(x => x.Info.Id == "acc-002").State != "Requested", f => ClickInList(f, "btnEdit", "acc-002")),
                (Is<McAccident2EditForm>(), f => Click(f, "btnEdit")),
                (f => f.GetType().Name == "InputBoxForm", f =>
                {
                    Find<TextBox>(f).First().Text = "admin_password_placeholder";
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (IsMessage, f => { refused = MessageOf(f); Confirm(f); }),
                (Is<McAccident2EditForm>(), f => { readOnly = Named<Panel>(f, "pnlReadOnlyBtns").Visible; f.Close(); }),
                (Is<McAccident2MainForm>(), f => f.Close()));

            Assert.Contains("The password is wrong.", refused);
            Assert.True(readOnly);
        }
    }
}
