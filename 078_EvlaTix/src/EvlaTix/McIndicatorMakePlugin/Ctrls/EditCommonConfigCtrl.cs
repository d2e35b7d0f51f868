using System;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.ViewerPluginBase;
using GalleVio.McIndicators;
using Cfg = EvlaTix.KMLib.McIndicators.McIndicatorManageConfig;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    /// <summary>
    /// The common settings of the indicator being edited: its name, the aggregations with their notify
    /// limits (one grid row each), and the values left out of the aggregation
    /// </summary>
    public partial class EditCommonConfigCtrl : UserControl
    {
        readonly TextBox txtIndicatorName = new TextBox { Name = "txtIndicatorName", Width = 400 };
        readonly DataGridView dgvAggregate = new DataGridView
        {
            Name = "dgvAggregate", Width = 700, Height = 150, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };
        readonly CheckBox chkExclude = new CheckBox { Name = "chkExclude", AutoSize = true };
        readonly ComboBox cmbExcludeType = new ComboBox { Name = "cmbExcludeType", DropDownStyle = ComboBoxStyle.DropDownList, Width = 200 };
        readonly TextBox txtUpperLimit = new TextBox { Name = "txtUpperLimit", Width = 120 };
        readonly TextBox txtLowerLimit = new TextBox { Name = "txtLowerLimit", Width = 120 };

        /// <summary>The config the controls edit; null before Init</summary>
        Cfg Config { get; set; }

        public EditCommonConfigCtrl()
        {
            var table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, AutoScroll = true };
            void Row(string label, Control ctrl)
            {
                table.Controls.Add(new Label { Text = label, AutoSize = true, Anchor = AnchorStyles.Left });
                table.Controls.Add(ctrl);
            }
            dgvAggregate.Columns.Add(new DataGridViewCheckBoxColumn { Name = "clmUse", HeaderText = ResStr(3) });
            dgvAggregate.Columns.Add(new DataGridViewTextBoxColumn { Name = "clmAggregate", HeaderText = ResStr(4), ReadOnly = true });
            dgvAggregate.Columns.Add(new DataGridViewCheckBoxColumn { Name = "clmNotify", HeaderText = ResStr(5) });
            dgvAggregate.Columns.Add(new DataGridViewTextBoxColumn { Name = "clmNotifyMax", HeaderText = ResStr(6) });
            dgvAggregate.Columns.Add(new DataGridViewTextBoxColumn { Name = "clmNotifyMin", HeaderText = ResStr(7) });
            chkExclude.Text = ResStr(8);
            cmbExcludeType.Items.AddRange(McIndicatorExcludeTypeMixIn.GetAll().Select(x => x.Name()).ToArray());
            Row(ResStr(1), txtIndicatorName);
            Row(ResStr(2), dgvAggregate);
            Row("", chkExclude);
            Row(ResStr(9), cmbExcludeType);
            Row(ResStr(10), txtUpperLimit);
            Row(ResStr(11), txtLowerLimit);
            Controls.Add(table);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
        }

        /// <summary>Shows the config's common settings</summary>
        public void Init(Cfg config)
        {
            Config = config;
            txtIndicatorName.Text = config.IndicatorName;
            dgvAggregate.Rows.Clear();
            foreach (var type in IndicatorAggregateTypeMixIn.GetAll())
            {
                config.NotifyConfig.TryGetValue(type, out var notify);
                notify = notify ?? new McIndicatorNotifyConfig();
                var i = dgvAggregate.Rows.Add(config.AggregateTypes.Contains(type), type.Name(), notify.NotifyEnabled,
                    ValueStr(notify.NotifyMaxValue), ValueStr(notify.NotifyMinValue));
                dgvAggregate.Rows[i].Tag = type;
            }
            var exclude = config.ExcludeConfig;
            chkExclude.Checked = exclude.IsEnabled;
            cmbExcludeType.SelectedIndex = McIndicatorExcludeTypeMixIn.GetAll().IndexOf(exclude.ExcludeType);
            txtUpperLimit.Text = exclude.UpperLimit.ToString(CultureInfo.CurrentCulture);
            txtLowerLimit.Text = exclude.LowerLimit.ToString(CultureInfo.CurrentCulture);
        }

        /// <summary>Ends the edit of the grid's current cell, so its value reaches the cell</summary>
        public void EndCtrlEdit() => dgvAggregate.EndEdit();

        public void ctrl_Change(object sender, EventArgs e) => ctrl_Change();

        /// <summary>Writes the controls' values into the config; a limit that is no number is not set</summary>
        public void ctrl_Change()
        {
            if (Config == null) return;
            Config.IndicatorName = txtIndicatorName.Text.Trim();
            Config.AggregateTypes = dgvAggregate.Rows.Cast<DataGridViewRow>().Where(x => Equals(x.Cells["clmUse"].Value, true))
                .Select(x => (IndicatorAggregateType)x.Tag).ToList();
            foreach (DataGridViewRow row in dgvAggregate.Rows)
            {
                Config.NotifyConfig[(IndicatorAggregateType)row.Tag] = new McIndicatorNotifyConfig
                {
                    NotifyEnabled = Equals(row.Cells["clmNotify"].Value, true),
                    NotifyMaxValue = ParseValue(row.Cells["clmNotifyMax"].Value, McIndicatorNotifyConfig.InvalidValue),
                    NotifyMinValue = ParseValue(row.Cells["clmNotifyMin"].Value, McIndicatorNotifyConfig.InvalidValue),
                };
            }
            var exclude = Config.ExcludeConfig;
            exclude.IsEnabled = chkExclude.Checked;
            if (cmbExcludeType.SelectedIndex >= 0)
                exclude.ExcludeType = McIndicatorExcludeTypeMixIn.GetAll()[cmbExcludeType.SelectedIndex];
            exclude.UpperLimit = ParseValue(txtUpperLimit.Text, 0);
            exclude.LowerLimit = ParseValue(txtLowerLimit.Text, 0);
        }

        static string ValueStr(double value) => McIndicatorNotifyConfig.NotifyValueIsValid(value) ? value.ToString(CultureInfo.CurrentCulture) : "";

        static double ParseValue(object value, double invalid) =>
            double.TryParse(value?.ToString(), NumberStyles.Float, CultureInfo.CurrentCulture, out var v) ? v : invalid;

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EditCommonConfigCtrl), no);
    }
}
