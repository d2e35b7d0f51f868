using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.Controls
{
    /// <summary>
    /// A search condition (of the history search editor and the plug-ins' screens): a title check box
    /// (the condition is used when it is checked) above its content (the controls put into it). A change raises CtlChange.
    /// </summary>
    public class CheckablePanel : ConfigCtlBase
    {
        protected CheckBox TitleCheckBox { get; } = new CheckBox { AutoSize = true, Dock = DockStyle.Top };

        public CheckablePanel()
        {
            Padding = new Padding(0, 22, 0, 0);
            Controls.Add(TitleCheckBox);
            TitleCheckBox.CheckedChanged += (s, e) => { ShowContentIfChecked(); OnCtlChange(true); };
        }

        /// <summary>A checked condition shows its content (a designer may leave the content hidden)</summary>
        void ShowContentIfChecked()
        {
            if (!TitleChecked) return;
            foreach (Control ctl in Controls) if (ctl != TitleCheckBox) ctl.Visible = true;
        }

        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            ShowContentIfChecked();
        }

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            TitleCheckBox.SetBounds(0, 0, Width, 22);
        }

        public bool TitleChecked { get => TitleCheckBox.Checked; set => TitleCheckBox.Checked = value; }

        /// <summary>False: the title is shown without its check box's use (the condition always applies)</summary>
        [DefaultValue(true)]
        public bool TitleCheckBoxVisible { get => TitleCheckBox.Enabled; set => TitleCheckBox.Enabled = value; }

        [Browsable(true), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text { get => TitleCheckBox.Text; set => TitleCheckBox.Text = value; }

        /// <summary>Adds a content control below the title</summary>
        protected void AddContent(Control ctl)
        {
            ctl.Dock = DockStyle.Top;
            Controls.Add(ctl);
            ctl.BringToFront();
        }

        /// <summary>Adds a row of content controls below the title</summary>
        protected void AddRow(params Control[] ctls)
        {
            var row = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            row.Controls.AddRange(ctls);
            AddContent(row);
        }
    }

    /// <summary>The machine condition: the chosen machine's name and a button that picks it from GetMcInfosFunc's machines</summary>
    public class CheckableMcSelectCtrl : CheckablePanel
    {
        private readonly Label lblMc = new Label { AutoSize = true, Padding = new Padding(0, 6, 0, 0) };
        private readonly Button btnSelect = new Button { Text = "...", Width = 40 };
        private MachineInfo mcInfo;

        public CheckableMcSelectCtrl()
        {
            AddRow(btnSelect, lblMc);
            btnSelect.Click += (s, e) => SelectMc();
        }

        public bool CanMultiSelect { get; set; }

        public int SelectedUpperLimit { get; set; } = int.MaxValue;

        /// <summary>The machines offered</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Func<List<MachineInfo>> GetMcInfosFunc { get; set; }

        /// <summary>Which of the machines offered may be chosen</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Func<MachineInfo, bool> SelectFilter { get; set; } = _ => true;

        /// <summary>Whether the machines chosen (with CanMultiSelect) may be taken; false keeps the last choice</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Func<List<MachineInfo>, bool> McsSelectedFunc { get; set; } = _ => true;

        /// <summary>False: the machine is shown only, not chosen here</summary>
        [DefaultValue(true)]
        public bool CanMcSelect { get => btnSelect.Enabled; set => btnSelect.Enabled = value; }

        /// <summary>The chosen machine</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public MachineInfo McInfo
        {
            get => mcInfo;
            set { mcInfo = value; lblMc.Text = value?.McId.IsNullOrEmpty() == false ? value.ToString() : ""; }
        }

        /// <summary>The chosen machines (with CanMultiSelect)</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<MachineInfo> McInfos
        {
            get => mcInfos.ToList();
            set { mcInfos = (value ?? new List<MachineInfo>()).ToList(); lblMc.Text = mcInfos.Select(x => x.ToString()).JoinStr(", "); }
        }
        private List<MachineInfo> mcInfos = new List<MachineInfo>();

        /// <summary>The ids of the chosen machines (set: those of the machines GetMcInfosFunc offers)</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<string> McIds
        {
            get => mcInfos.Select(x => x.McId).ToList();
            set => McInfos = (GetMcInfosFunc?.Invoke() ?? new List<MachineInfo>()).Where(x => (value ?? new List<string>()).Contains(x.McId)).ToList();
        }

        /// <summary>Those of mcs that GetMcInfosFunc offers</summary>
        public List<MachineInfo> ValidateMcInfos(List<MachineInfo> mcs)
        {
            var ids = (GetMcInfosFunc?.Invoke() ?? new List<MachineInfo>()).Select(x => x.McId).ToList();
            return (mcs ?? new List<MachineInfo>()).Where(x => ids.Contains(x.McId)).ToList();
        }

        private void SelectMc()
        {
            if (CanMultiSelect)
            {
                using (var frm = new KmListSelectForm<MachineInfo> { MultiSelect = true, SelectedUpperLimit = SelectedUpperLimit, Text = Text })
                {
                    frm.Values = GetMcInfosFunc?.Invoke() ?? new List<MachineInfo>();
                    var ids = mcInfos.Select(x => x.McId).ToList();
                    frm.SetSelectedValues(frm.Values.Where(x => ids.Contains(x.McId)));
                    if (frm.ShowDialog(this) != DialogResult.OK || !McsSelectedFunc(frm.GetSelectedValues())) return;
                    McInfos = frm.GetSelectedValues();
                }
                OnCtlChange(true);
                return;
            }
            using (var frm = new KmSelectForm<MachineInfo>())
            {
                frm.Text = Text;
                frm.SetItems((GetMcInfosFunc?.Invoke() ?? new List<MachineInfo>()).Where(SelectFilter).Select(x => new KmSelectFormItem<MachineInfo>(x.ToString(), x)));
                if (frm.ShowDialog(this) != DialogResult.OK || frm.SelectedValue == null) return;
                McInfo = frm.SelectedValue;
            }
            OnCtlChange(true);
        }
    }

    /// <summary>The period condition: Min (from) and Max (to), the dates chosen (a date before the pickers' least, as an unset MinValue, keeps the picker's value)</summary>
    public class CheckableDateRangeCtrl : CheckablePanel
    {
        private readonly DateTimePicker dtpFrom = new DateTimePicker { Width = 120, Format = DateTimePickerFormat.Custom, CustomFormat = "yyyy/MM/dd" };
        private readonly DateTimePicker dtpTo = new DateTimePicker { Width = 120, Format = DateTimePickerFormat.Custom, CustomFormat = "yyyy/MM/dd" };

        public CheckableDateRangeCtrl()
        {
            AddRow(dtpFrom, new Label { Text = "～", AutoSize = true }, dtpTo);
            dtpFrom.ValueChanged += (s, e) => OnCtlChange(true);
            dtpTo.ValueChanged += (s, e) => OnCtlChange(true);
        }

        /// <summary>The pickers' format ("": the default, the date)</summary>
        public string CustomFormat
        {
            get => dtpFrom.CustomFormat;
            set { if (!string.IsNullOrEmpty(value)) dtpFrom.CustomFormat = dtpTo.CustomFormat = value; }
        }

        public DateTime Min { get => dtpFrom.Value; set { if (value >= dtpFrom.MinDate) dtpFrom.Value = value; } }

        public DateTime Max { get => dtpTo.Value; set { if (value >= dtpTo.MinDate) dtpTo.Value = value; } }

        public (DateTime, DateTime) GetValue() => (Min, Max);

        public void SetValue(DateTime from, DateTime to)
        {
            Min = from;
            Max = to;
        }
    }
}

namespace EvlaTix.KMV.Controls
{
    /// <summary>The machine picker of a screen that shows its machines and may or may not let them be picked again</summary>
    public class CheckableMcSelectCtrl2 : CheckableMcSelectCtrl
    {
        public bool IsSelectable { get => CanMcSelect; set => CanMcSelect = value; }
    }
}
