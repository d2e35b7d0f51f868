using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLL.Configs;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Enums;

namespace EvlaTix.MailNotifications
{
    /// <summary>
    /// The user's mail notification settings: on the left the filter (FilterCondition: machines, addresses,
    /// remarks), in the middle the list of addresses notified about a machine, on the right the selected entry's
    /// machine, address and remark with one NotiTypeControl per kind of notification. Add, Save and Delete go to
    /// the server.
    /// </summary>
    public class SettingForm : MdiChildFormBase
    {
        public override string MenuId => ViewerPlugin.MenuId;

        readonly FilterCondition Filter = new FilterCondition();
        List<MailNotificationData> Datas = new List<MailNotificationData>();
        List<MachineInfo> Mcs = new List<MachineInfo>();

        readonly CheckBox chkMcFilter = new CheckBox { Name = "chkMcFilter", Dock = DockStyle.Top };
        readonly CheckedListBox clbMc = new CheckedListBox { Name = "clbMc", Dock = DockStyle.Top, Height = 100, CheckOnClick = true };
        readonly CheckBox chkMailFilter = new CheckBox { Name = "chkMailFilter", Dock = DockStyle.Top };
        readonly CheckedListBox clbMail = new CheckedListBox { Name = "clbMail", Dock = DockStyle.Top, Height = 100, CheckOnClick = true };
        readonly CheckBox chkRemarksFilter = new CheckBox { Name = "chkRemarksFilter", Dock = DockStyle.Top };
        readonly CheckedListBox clbRemarks = new CheckedListBox { Name = "clbRemarks", Dock = DockStyle.Top, Height = 100, CheckOnClick = true };
        readonly KmButton btnFilter = new KmButton { Name = "btnFilter", Dock = DockStyle.Top, Height = 36 };
        readonly DataGridView dgv = new DataGridView
        {
            Name = "dgv", Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, RowHeadersVisible = false,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, BackgroundColor = SystemColors.Window,
        };
        readonly ComboBox cboMc = new ComboBox { Name = "cboMc", DropDownStyle = ComboBoxStyle.DropDownList, Width = 300 };
        readonly TextBox txtMailAddress = new TextBox { Name = "txtMailAddress", Width = 300 };
        readonly TextBox txtRemarks = new TextBox { Name = "txtRemarks", Width = 300 };
        readonly KmButton btnAdd = new KmButton { Name = "btnAdd", Width = 100, Height = 32 };
        readonly KmButton btnSave = new KmButton { Name = "btnSave", Width = 100, Height = 32 };
        readonly KmButton btnDelete = new KmButton { Name = "btnDelete", Width = 100, Height = 32 };
        readonly FlowLayoutPanel pnlTypes = new FlowLayoutPanel { Name = "pnlTypes", Dock = DockStyle.Fill, AutoScroll = true, FlowDirection = FlowDirection.TopDown, WrapContents = false };
        readonly List<NotiTypeControl> TypeCtls = new List<NotiTypeControl>();

        public SettingForm()
        {
            ClientSize = new Size(1400, 800);
            ConfigTitleVisible = false;
            ToolPanelVisible = false;
            pnlConfig.Controls.AddRange(new Control[] { btnFilter, clbRemarks, chkRemarksFilter, clbMail, chkMailFilter, clbMc, chkMcFilter });
            pnlConfig.Padding = new Padding(6);
            var edit = new TableLayoutPanel { Dock = DockStyle.Top, AutoSize = true, ColumnCount = 2, Padding = new Padding(6) };
            var buttons = new FlowLayoutPanel { AutoSize = true };
            buttons.Controls.AddRange(new Control[] { btnAdd, btnSave, btnDelete });
            foreach (var (label, ctl) in new[] { (1, (Control)cboMc), (2, txtMailAddress), (3, txtRemarks) })
            {
                edit.Controls.Add(new Label { Text = Program.IsDesignMode ? "" : ResStr(label), AutoSize = true, Anchor = AnchorStyles.Left });
                edit.Controls.Add(ctl);
            }
            edit.Controls.Add(new Label());
            edit.Controls.Add(buttons);
            var right = new Panel { Dock = DockStyle.Right, Width = 460 };
            right.Controls.Add(pnlTypes);
            right.Controls.Add(edit);
            pnlMain.Controls.Add(dgv);
            pnlMain.Controls.Add(right);
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            Text = ResStr(4);
            chkMcFilter.Text = ResStr(5);
            chkMailFilter.Text = ResStr(6);
            chkRemarksFilter.Text = ResStr(7);
            btnFilter.Text = ResStr(8);
            btnAdd.Text = ResStr(9);
            btnSave.Text = ResStr(10);
            btnDelete.Text = ResStr(11);
            dgv.Columns.Add("McCol", ResStr(1));
            dgv.Columns.Add("MailAddressCol", ResStr(2));
            dgv.Columns.Add("RemarksCol", ResStr(3));
            dgv.Columns.Add("TypesCol", ResStr(12));
            foreach (var type in MailNotificationTypeMixin.GetAll())
            {
                var ctl = new NotiTypeControl { Type = type, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, MinimumSize = new Size(420, 0) };
                // Under Mono the rows of the kind's control (LinerPanels whose self-sizing children fill
                // their height) resized without end and left the window no time to paint: they and
                // their children keep the sizes they were given instead.
                foreach (var row in LinerPanels(ctl))
                {
                    row.AutoSize = false;
                    foreach (Control child in row.Controls) child.AutoSize = false;
                }
                TypeCtls.Add(ctl);
                pnlTypes.Controls.Add(ctl);
            }
            btnFilter.Click += (s, e) => ApplyFilter();
            dgv.SelectionChanged += (s, e) => { if (Selected != null) ShowData(Selected); };
            btnAdd.Click += (s, e) => Save(() => Program.Viewer.Service.AddMailNotificationData(ReadData("")));
            btnSave.Click += (s, e) => { if (Selected is MailNotificationData x) Save(() => Program.Viewer.Service.EditMailNotificationData(ReadData(x.Id))); };
            btnDelete.Click += (s, e) =>
            {
                if (Selected is MailNotificationData x && MsgBox.Show(string.Format(ResStr(13), x.MailAddress), Text, MsgBoxButtons.OKCancel).IsOk())
                    Save(() => Program.Viewer.Service.DeleteMailNotificationData(x));
            };
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            if (Program.IsDesignMode) return;
            Mcs = Program.Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false).Item1;
            cboMc.Items.AddRange(Mcs.Select(x => x.Name).ToArray());
            clbMc.Items.AddRange(Mcs.Select(x => x.Name).ToArray());
            RefreshDatas();
        }

        static IEnumerable<LinerPanel> LinerPanels(Control control) =>
            control.Controls.Cast<Control>().SelectMany(x => (x is LinerPanel row ? new[] { row } : new LinerPanel[0]).Concat(LinerPanels(x)));

        MailNotificationData Selected => dgv.SelectedRows.Count == 0 ? null : dgv.SelectedRows[0].Tag as MailNotificationData;

        string McName(string mcId) => Mcs.FirstOrDefault(x => x.McId == mcId)?.Name ?? mcId;

        /// <summary>Reads the settings again from the server and redraws the filter's choices and the list</summary>
        void RefreshDatas()
        {
            Datas = Program.Viewer.Service.GetMailNotificationDatas();
            foreach (var (list, values) in new[] { (clbMail, Datas.Select(x => x.MailAddress)), (clbRemarks, Datas.Select(x => x.Remarks)) })
            {
                var checkedValues = list.CheckedItems.Cast<string>().ToList();
                list.Items.Clear();
                foreach (var value in values.Where(x => x != "").Distinct().OrderBy(x => x))
                    list.Items.Add(value, checkedValues.Contains(value));
            }
            DrawList();
        }

        /// <summary>Takes the filter from the controls; a filter that is on with nothing chosen is refused (FilterCondition.Valid)</summary>
        void ApplyFilter()
        {
            Filter.McIdFilterEnabled = chkMcFilter.Checked;
            Filter.SelectedMcIdList = clbMc.CheckedIndices.Cast<int>().Select(i => Mcs[i].McId).ToList();
            Filter.MailAddressFilterEnabled = chkMailFilter.Checked;
            Filter.SelectedMailAddressList = clbMail.CheckedItems.Cast<string>().ToList();
            Filter.RemarksFilterEnabled = chkRemarksFilter.Checked;
            Filter.SelectedRemarksList = clbRemarks.CheckedItems.Cast<string>().ToList();
            if (Filter.Valid.Not())
            {
                MsgBox.Show(ResStr(14), Text);
                return;
            }
            DrawList();
        }

        void DrawList()
        {
            var rows = Datas.Where(x =>
                (Filter.McIdFilterEnabled.Not() || Filter.SelectedMcIdList.Contains(x.McId)) &&
                (Filter.MailAddressFilterEnabled.Not() || Filter.SelectedMailAddressList.Contains(x.MailAddress)) &&
                (Filter.RemarksFilterEnabled.Not() || Filter.SelectedRemarksList.Contains(x.Remarks))).ToList();
            dgv.Rows.Clear();
            foreach (var data in rows)
                dgv.Rows[dgv.Rows.Add(McName(data.McId), data.MailAddress, data.Remarks, string.Join(", ", data.Types.Select(x => x.Name())))].Tag = data;
            dgv.ClearSelection();
        }

        /// <summary>The entry into the editing controls</summary>
        void ShowData(MailNotificationData data)
        {
            cboMc.SelectedIndex = Mcs.FindIndex(x => x.McId == data.McId);
            txtMailAddress.Text = data.MailAddress;
            txtRemarks.Text = data.Remarks;
            foreach (var ctl in TypeCtls)
            {
                ctl.Checked = data.Types.Contains(ctl.Type);
                ctl.AlarmNos = data.AlarmNos.ToList();
                ctl.ProcessList = data.ProcessList.ToList();
                ctl.EnOceanSensorTypes = data.EnOceanSensorTypes.ToList();
                ctl.PcOffDays = data.PcOffDays;
                ctl.AiForUser = data.AiForUser;
                ctl.AiForAdmin = data.AiForAdmin;
                ctl.ImageJudgeTypes = data.ImageJudgeTypes.ToList();
                ctl.EditorUpdate(false);
            }
        }

        /// <summary>The entry as the controls show it: the kinds ticked, each option from the first ticked kind that shows it</summary>
        MailNotificationData ReadData(string id)
        {
            foreach (var ctl in TypeCtls) ctl.EditorUpdate(true);
            var on = TypeCtls.Where(x => x.Checked).ToList();
            NotiTypeControl First(Func<MailNotificationType, bool> shows) => on.FirstOrDefault(x => shows(x.Type));
            return new MailNotificationData
            {
                Id = id,
                McId = cboMc.SelectedIndex < 0 ? "" : Mcs[cboMc.SelectedIndex].McId,
                MailAddress = txtMailAddress.Text.Trim(),
                Remarks = txtRemarks.Text.Trim(),
                Types = on.Select(x => x.Type).ToList(),
                AlarmNos = First(x => x == MailNotificationType.UnExcpectedAction)?.AlarmNos ?? new List<string>(),
                ProcessList = First(x => x.IsProcessListType())?.ProcessList ?? new List<string>(),
                EnOceanSensorTypes = First(x => x == MailNotificationType.EnOceanSensorRemindSubscribeCancel)?.EnOceanSensorTypes ?? new List<GalleVio.SqlServerModel.EnOceanSensorType>(),
                PcOffDays = First(x => x.EqualsAny(MailNotificationType.BackupPcOff, MailNotificationType.ExceptionTerminated))?.PcOffDays ?? 0,
                AiForUser = First(x => x == MailNotificationType.管理者向け通知_AI異常度)?.AiForUser ?? false,
                AiForAdmin = First(x => x == MailNotificationType.管理者向け通知_AI異常度)?.AiForAdmin ?? false,
                ImageJudgeTypes = First(x => x == MailNotificationType.AbnomalImage)?.ImageJudgeTypes ?? new List<ImageJudgeType>(),
            };
        }

        void Save(System.Action send)
        {
            send();
            RefreshDatas();
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SettingForm), no);
    }
}
