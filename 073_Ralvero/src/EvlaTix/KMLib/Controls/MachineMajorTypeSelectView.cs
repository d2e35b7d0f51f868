using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The machine kind filter of a list of machines: a drop-down of the kinds («All» first); Match tells whether a
    /// machine passes it, SelectionChanged follows a change. With MajorFilterEnabled off every machine passes.
    /// </summary>
    public class MachineMajorTypeSelectView : UserControl
    {
        private readonly ComboBox cboMajorType = new ComboBox { Dock = DockStyle.Fill, DropDownStyle = ComboBoxStyle.DropDownList };

        public event EventHandler SelectionChanged = delegate { };

        public MachineMajorTypeSelectView()
        {
            Controls.Add(cboMajorType);
            cboMajorType.Items.Add("*");
            foreach (var type in MachineMajorTypeMixIn.GetAll().Where(x => x != MachineMajorType.All))
                cboMajorType.Items.Add(type);
            cboMajorType.SelectedIndex = 0;
            cboMajorType.SelectedIndexChanged += (s, e) => SelectionChanged(this, EventArgs.Empty);
        }

        [DefaultValue(true)]
        public bool MajorFilterEnabled { get; set; } = true;

        /// <summary>The kind chosen, null for all</summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public MachineMajorType? SelectedMajorType
        {
            get => cboMajorType.SelectedItem is MachineMajorType type ? type : null;
            set => cboMajorType.SelectedItem = value.HasValue ? value.Value : "*";
        }

        public bool Match(MachineInfoKey mc) => MajorFilterEnabled.Not() || SelectedMajorType == null || mc.MajorType == SelectedMajorType;
    }
}
