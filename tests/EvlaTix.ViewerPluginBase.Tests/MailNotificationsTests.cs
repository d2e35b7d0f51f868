using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.MailNotifications;
using GalleVio.Enums;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The mail notification settings (part 077): opened by its menu item, the user's entries edited on the server</summary>
    [Collection("Viewer")]
    public class MailNotificationsTests : PluginJobTest
    {
        public MailNotificationsTests()
        {
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds();
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            // The settings window is an MDI child in the viewer; here it is shown modal until the test closes it, then disposed as a closed MDI child is
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        static System.Action OpenByMenu()
        {
            var item = new MailNotifications.ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("MailNotifications", item.MenuId);
            return () => item.Action();
        }

        static string[][] Rows(Form form) => Named<DataGridView>(form, "dgv").Rows.Cast<DataGridViewRow>()
            .Select(r => r.Cells.Cast<DataGridViewCell>().Select(c => c.Value.ToString()).ToArray()).ToArray();

        static void Select(Form form, int row) => Named<DataGridView>(form, "dgv").Rows[row].Selected = true;

        static NotiTypeControl TypeControl(Form form, MailNotificationType type) => Find<NotiTypeControl>(form).Single(x => x.Type == type);

        [Fact]
        public void The_menu_item_opens_the_users_entries_and_a_picked_one_shows_its_kinds_and_alarm_numbers()
        {
            string[][] rows = null;
            bool alarmOn = false, pcOffOn = true;
            string[] alarmNos = null;
            Play(OpenByMenu(),
                (Is<SettingForm>(), f =>
                {
                    rows = Rows(f);
                    Select(f, 0);
                    alarmOn = TypeControl(f, MailNotificationType.UnExcpectedAction).Checked;
                    pcOffOn = TypeControl(f, MailNotificationType.BackupPcOff).Checked;
                    alarmNos = TypeControl(f, MailNotificationType.UnExcpectedAction).AlarmNos.ToArray();
                    f.Close();
                }));

            // operator's entry (mn-003) is not the admin's
            Assert.Equal(new[]
            {
                new[] { "MC-1 Vertical center", "line-a@example.com", "Line A leader", "Alarm, Unexpected action" },
                new[] { "Welder 1", "welding@example.com", "Welding team", "Backup PC off" },
            }, rows);
            Assert.True(alarmOn);
            Assert.False(pcOffOn);
            Assert.Equal(new[] { "1001", "2002" }, alarmNos);
        }

        [Fact]
        public void An_added_entry_is_stored_with_its_kinds_and_days_and_listed()
        {
            Play(OpenByMenu(),
                (Is<SettingForm>(), f =>
                {
                    Named<ComboBox>(f, "cboMc").SelectedIndex = 1;
                    Named<TextBox>(f, "txtMailAddress").Text = "night@example.com";
                    Named<TextBox>(f, "txtRemarks").Text = "Night shift";
                    var pcOff = TypeControl(f, MailNotificationType.ExceptionTerminated);
                    pcOff.Checked = true;
                    pcOff.PcOffDays = 5;
                    pcOff.EditorUpdate(false);
                    Click(f, "btnAdd");
                    Assert.Equal(3, Rows(f).Length);
                    f.Close();
                }));

            var added = Service.GetMailNotificationDatas().Single(x => x.MailAddress == "night@example.com");
            Assert.Equal(("mc-002", "Night shift", 5, "admin"), (added.McId, added.Remarks, added.PcOffDays, added.UserId));
            Assert.Equal("ExceptionTerminated", string.Join(",", added.Types));
        }

        [Fact]
        public void A_changed_remark_and_kind_are_saved_and_read_back()
        {
            Play(OpenByMenu(),
                (Is<SettingForm>(), f =>
                {
                    Select(f, 1);
                    Named<TextBox>(f, "txtRemarks").Text = "Welding team B";
                    TypeControl(f, MailNotificationType.Alarm).Checked = true;
                    Click(f, "btnSave");
                    f.Close();
                }));

            var saved = Service.GetMailNotificationDatas().Single(x => x.Id == "mn-002");
            Assert.Equal("Welding team B", saved.Remarks);
            Assert.Equal("Alarm,BackupPcOff", string.Join(",", saved.Types));
            Assert.Equal(3, saved.PcOffDays);
        }

        [Fact]
        public void Delete_asks_with_the_address_and_removes_the_entry()
        {
            string asked = null;
            Play(OpenByMenu(),
                (Is<SettingForm>(), f => { Select(f, 0); Click(f, "btnDelete"); }),
                (IsMessage, f => { asked = MessageOf(f); ((Ralvero.Common.UI.IMsgBoxForm)f).ClickFirstButton(); }),
                (Is<SettingForm>(), f => f.Close()));

            Assert.Contains("line-a@example.com", asked);
            Assert.Equal(new[] { "mn-002" }, Service.GetMailNotificationDatas().Select(x => x.Id));
        }

        [Fact]
        public void The_address_filter_lists_only_the_chosen_addresses_and_a_filter_on_with_nothing_chosen_is_refused()
        {
            string[][] filtered = null;
            string message = null;
            Play(OpenByMenu(),
                (Is<SettingForm>(), f =>
                {
                    Named<CheckBox>(f, "chkMailFilter").Checked = true;
                    Named<CheckedListBox>(f, "clbMail").SetItemChecked(1, true);
                    Click(f, "btnFilter");
                    filtered = Rows(f);
                    Named<CheckBox>(f, "chkRemarksFilter").Checked = true;
                    Click(f, "btnFilter");
                }),
                (IsMessage, f => { message = MessageOf(f); ((Ralvero.Common.UI.IMsgBoxForm)f).ClickFirstButton(); }),
                (Is<SettingForm>(), f => f.Close()));

            Assert.Equal("welding@example.com", filtered.Single()[1]);
            Assert.Equal("Choose at least one item for each filter that is on.", message);
        }
    }
}
