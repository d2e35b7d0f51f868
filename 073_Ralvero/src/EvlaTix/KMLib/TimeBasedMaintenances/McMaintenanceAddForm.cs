using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using GalleVio.SqlServerModel;
using GalleVio.TimeBasedMaintenance;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.TimeBasedMaintenances
{
    /// <summary>
    /// A new time-based maintenance item of the machine (what, on which part, from when, every how many months or days,
    /// until when); OK adds it on the server (AddMcMaintenanceItem) and leaves it in Item.
    /// </summary>
    public class McMaintenanceAddForm : KmDialogBase
    {
        readonly PictureBox pic = new PictureBox { Dock = DockStyle.Top, Height = 100, SizeMode = PictureBoxSizeMode.Zoom };
        readonly TableLayoutPanel table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, AutoScroll = true };
        readonly TextBox txtName = new TextBox { Name = "txtName", Width = 300 };
        readonly TextBox txtContent = new TextBox { Name = "txtContent", Width = 300 };
        readonly TextBox txtPartsName = new TextBox { Name = "txtPartsName", Width = 300 };
        readonly TextBox txtPartsMaker = new TextBox { Name = "txtPartsMaker", Width = 300 };
        readonly TextBox txtPartsNo = new TextBox { Name = "txtPartsNo", Width = 300 };
        readonly ComboBox cboImpact = new ComboBox { Name = "cboImpact", DropDownStyle = ComboBoxStyle.DropDownList };
        readonly TextBox txtStaffMail = new TextBox { Name = "txtStaffMail", Width = 300 };
        readonly DateTimePicker dtpStart = new DateTimePicker { Name = "dtpStart", Format = DateTimePickerFormat.Short };
        readonly DateTimePicker dtpEnd = new DateTimePicker { Name = "dtpEnd", Format = DateTimePickerFormat.Short, ShowCheckBox = true, Checked = false };
        readonly NumericUpDown numCycle = new NumericUpDown { Name = "numCycle", Minimum = 1, Maximum = 999, Value = 1 };
        readonly ComboBox cboCycleUnit = new ComboBox { Name = "cboCycleUnit", DropDownStyle = ComboBoxStyle.DropDownList };

        public McMaintenanceItem Item { get; } = new McMaintenanceItem { Type = McMaintenanceType.TimeBased };

        public McMaintenanceAddForm()
        {
            Width = 520;
            Height = 560;
            Text = ResStr(1);
            cboImpact.Items.AddRange(Enum.GetValues(typeof(ImpactLevel)).Cast<object>().ToArray());
            cboImpact.SelectedIndex = 0;
            cboCycleUnit.Items.AddRange(Enum.GetValues(typeof(CycleUnit)).Cast<object>().ToArray());
            cboCycleUnit.SelectedIndex = 0;
            int no = 2;
            foreach (Control ctl in new Control[] { txtName, txtContent, txtPartsName, txtPartsMaker, txtPartsNo, cboImpact, txtStaffMail, dtpStart, dtpEnd, numCycle, cboCycleUnit })
            {
                table.Controls.Add(new Label { Text = ResStr(no++), AutoSize = true, Anchor = AnchorStyles.Left });
                table.Controls.Add(ctl);
            }
            pnlMain.Controls.Add(table);
            pnlMain.Controls.Add(pic);
            AddOkCancel(pnlMenu, Save);
        }

        public void Init(MachineInfo mc, Bitmap img)
        {
            Item.McId = mc.McId;
            Text = ResStr(1) + " - " + mc.Name;
            pic.Image = img;
            dtpStart.Value = DateTime.Today;
        }

        /// <summary>Adds the item on the server</summary>
        bool Save()
        {
            Item.MaintenanceName = txtName.Text.Trim();
            Item.Content = txtContent.Text.Trim();
            Item.McPartsName = txtPartsName.Text.Trim();
            Item.McPartsMaker = txtPartsMaker.Text.Trim();
            Item.McPartsNo = txtPartsNo.Text.Trim();
            Item.ImpactLevel = (ImpactLevel)cboImpact.SelectedItem;
            Item.MaintenanceStaffMailAddress = txtStaffMail.Text.Trim();
            Item.StartDate = dtpStart.Value.Date;
            Item.EndDate = dtpEnd.Checked ? dtpEnd.Value.Date : default;
            Item.Cycle = (int)numCycle.Value;
            Item.CycleUnit = (CycleUnit)cboCycleUnit.SelectedItem;
            Plugin.PluginHost.Service.AddMcMaintenanceItem(Item);
            return true;
        }

        static string ResStr(int no) => App.ResStr.Get(nameof(McMaintenanceAddForm), no);
    }
}
