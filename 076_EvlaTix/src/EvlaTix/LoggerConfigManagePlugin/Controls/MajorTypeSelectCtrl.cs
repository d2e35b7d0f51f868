/*
 * Provides the wizard step that lists the machine major types a device may use, each as an icon
 * and a name. Init stores the sequence object. OnDeviceChanged then reads the device's current
 * type and the allowed types from that sequence, so Init must be called first. Draw rebuilds the
 * rows and reselects the current type, and changing the selection updates it. A double-click asks
 * the host to advance. GetMajorType returns the choice only if it is in the allowed list.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio;
using GalleVio.Enums;
using System.Collections.Generic;
using System;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.LoggerConfigManagePlugin.Controls
{
    internal partial class MajorTypeSelectCtrl : UserControl, IInitializeCtrl
    {
        public MajorTypeSelectCtrl()
        {
            InitializeComponent();
            labelEx1.Text = ResStr(1);
        }

        //-----------------------------------------------------------------

        public void Init(EdgeDeviceInitializeSeq seq)
        {
            this.Seq = seq;
        }

        public InitializeStateType CtrlStateType { get { return InitializeStateType.MajorTypeSelect; } }

        public event EventHandler NextCtrlRequest = delegate { };

        public void Draw()
        {
            // Sets 60-pixel rows for the icons before RefreshRows builds them.
            dgvItems.RowTemplate.Height = 60;

            var tmpType = MajorType;

            dgvItems.RefreshRows(SelectableMajorTypes, (row, type) =>
            {
                row.Cell(colIcon).Value = type.Image();
                row.Cell(colText).Value = type.Name();
                row.Cell(colText).Selected = type == tmpType;
            });

            MajorType = tmpType;
        }

        public void OnDeviceChanged()
        {
            // The device's stored type may be outside the allowed list. GetMajorType rejects that
            // case later.
            MajorType = Seq.DeviceInfo.MajorType;

            SelectableMajorTypes.Initialize(Seq.GetSelectableMachineMajorTypes(Seq.DeviceInfo.LoggerManagerUse));

            // Shows prompt 1 when there are types to choose and message 2 when the list is empty.
            labelEx1.Text = HasAnySelectableMajorType ? ResStr(1) : ResStr(2);
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("MajorTypeSelectCtrl", no);
        }

        private MachineMajorType MajorType { get; set; }

        private EdgeDeviceInitializeSeq Seq { get; set; }

        private List<MachineMajorType> SelectableMajorTypes { get; } = new List<MachineMajorType>();

        public bool HasAnySelectableMajorType { get { return SelectableMajorTypes.Any(); } }

        /// <summary>
        /// Next stays disabled while no type is selectable.
        /// </summary>
        public bool DisabledNextButton { get { return HasAnySelectableMajorType.Not(); } }

        private void dgvItems_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            NextCtrlRequest(this, e);
        }

        private void dgvItems_SelectionChanged(object sender, System.EventArgs e)
        {
            // MultiSelect is off, so there is at most one selected row.
            var row = dgvItems.SelectedRows.ToList().FirstOrDefault();

            // An empty selection keeps the previous type instead of resetting it.
            MajorType = row == null ? MajorType : row.TagOrDefault<MachineMajorType>();
        }

        public MachineMajorType GetMajorType()
        {
            // Checked first, so an empty list gives message 3 rather than the not-in-list message
            // 4.
            if (HasAnySelectableMajorType.Not())
            {
                throw new Exception(ResStr(3));
            }

            // Catches a type that is not in the allowed list for the device's LoggerManagerUse,
            // such as the device's stored type.
            if (SelectableMajorTypes.Contains(MajorType).Not())
            {
                throw new Exception(ResStr(4));
            }

            return MajorType;
        }
    }
}
