using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.KaizenApp.Controls
{
    /// <summary>Asks how the stop graph of step 2A sums the stops (the parts around a stop) and what it shows of them</summary>
    internal class StopGraphSelectForm : Form
    {
        private readonly ComboBox cboGraphType = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Location = new Point(12, 12), Width = 260 };
        private readonly ComboBox cboValueType = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Location = new Point(12, 44), Width = 260 };

        /// <summary>Leaves the count out of the values (worker-linked data)</summary>
        public bool WithoutCount { get; set; }

        public StopGraphType SelectedGraphType => (StopGraphType)cboGraphType.SelectedItem;
        public StopGraphValueType SelectedGraphValueType => (StopGraphValueType)cboValueType.SelectedItem;

        public StopGraphSelectForm()
        {
            Text = ResStr(1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(284, 112);
            var btnOk = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(116, 78) };
            var btnCancel = new Button { Text = ResStr(2), DialogResult = DialogResult.Cancel, Location = new Point(197, 78) };
            Controls.AddRange(new Control[] { cboGraphType, cboValueType, btnOk, btnCancel });
            AcceptButton = btnOk;
            CancelButton = btnCancel;
            cboGraphType.Format += (s, e) => e.Value = ((StopGraphType)e.ListItem).Name();
            cboValueType.Format += (s, e) => e.Value = ((StopGraphValueType)e.ListItem).Name();
            if (Program.IsDesignMode) return;
            Gui.Init(this);
        }

        protected override void OnLoad(System.EventArgs e)
        {
            base.OnLoad(e);
            cboGraphType.Items.AddRange(StopGraphTypeMixin.GetAll().Cast<object>().ToArray());
            var values = WithoutCount ? StopGraphValueTypeMixin.GetAllForWorkerLinkData() : StopGraphValueTypeMixin.GetAll();
            cboValueType.Items.AddRange(values.Cast<object>().ToArray());
            cboGraphType.SelectedIndex = 0;
            cboValueType.SelectedIndex = 0;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(StopGraphSelectForm), no);
    }

    /// <summary>Asks how the stop work time detail of step 2B sums the stops (the parts around a stop)</summary>
    internal class StopWorkTimeDataSelectForm : Form
    {
        private readonly ComboBox cboStopType = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Location = new Point(12, 12), Width = 260 };

        public StopGraphType SelectedStopType => (StopGraphType)cboStopType.SelectedItem;

        public StopWorkTimeDataSelectForm()
        {
            Text = ResStr(1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(284, 80);
            var btnOk = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(116, 46) };
            var btnCancel = new Button { Text = ResStr(2), DialogResult = DialogResult.Cancel, Location = new Point(197, 46) };
            Controls.AddRange(new Control[] { cboStopType, btnOk, btnCancel });
            AcceptButton = btnOk;
            CancelButton = btnCancel;
            cboStopType.Format += (s, e) => e.Value = ((StopGraphType)e.ListItem).AggItemName();
            cboStopType.Items.AddRange(StopGraphTypeMixin.GetAll().Cast<object>().ToArray());
            cboStopType.SelectedIndex = 0;
            if (Program.IsDesignMode) return;
            Gui.Init(this);
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(StopWorkTimeDataSelectForm), no);
    }
}
