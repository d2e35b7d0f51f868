using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.NcProgramEditPlugin.Controls
{
    /// <summary>
    /// A block's speeds: its F and S words with their units, and the feed per tooth and cutting speed they give for the
    /// block's tool; an edit of one of the four changes the others (SpeedInfo.ChangeValue). Read-only for the program before
    /// the edit.
    /// </summary>
    public class SpeedInfoCtrl : UserControl
    {
        readonly TextBox txtF = new TextBox { Name = "txtF", Width = 80 };
        readonly TextBox txtS = new TextBox { Name = "txtS", Width = 80 };
        readonly TextBox txtEdge = new TextBox { Name = "txtEdge", Width = 80 };
        readonly TextBox txtCutSpeed = new TextBox { Name = "txtCutSpeed", Width = 80 };
        readonly Label lblFUnit = new Label { AutoSize = true }, lblSUnit = new Label { AutoSize = true };
        SpeedInfo info = new SpeedInfo();
        Tool tool;
        MtType mtType;

        public SpeedInfoCtrl()
        {
            var table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 6, AutoSize = true };
            table.Controls.AddRange(new Control[]
            {
                new Label { Text = ResStr(1), AutoSize = true }, txtF, lblFUnit, new Label { Text = ResStr(2), AutoSize = true }, txtS, lblSUnit,
                new Label { Text = ResStr(3), AutoSize = true }, txtEdge, new Label(), new Label { Text = ResStr(4), AutoSize = true }, txtCutSpeed,
            });
            Controls.Add(table);
            foreach (var box in new[] { txtF, txtS, txtEdge, txtCutSpeed })
            {
                box.Validated += (s, e) => Show(GetEditedSpeedInfo());
            }
        }

        public bool IsReadOnly
        {
            get => txtF.ReadOnly;
            set { foreach (var box in new[] { txtF, txtS, txtEdge, txtCutSpeed }) box.ReadOnly = value; }
        }

        /// <summary>The machine's kind (a lathe's cutting speed is of the work's diameter)</summary>
        public void SetMtType(MtType type)
        {
            mtType = type;
            info.MachineIsT = type.IsLathe();
        }

        public void SetSpeedInfo(SpeedInfo speedInfo, Tool tool)
        {
            this.tool = tool;
            info = new SpeedInfo();
            info.CopyFrom(speedInfo);
            info.MachineIsT = mtType.IsLathe() || speedInfo.MachineIsT;
            Show(info);
        }

        /// <summary>The speeds as typed: the one changed sets the others</summary>
        public SpeedInfo GetEditedSpeedInfo()
        {
            var ret = new SpeedInfo();
            ret.CopyFrom(info);
            ret.ChangeValue(Value(txtF, info.ModalF), Value(txtS, info.ModalS), Value(txtEdge, info.GetFPerCutter(tool)), Value(txtCutSpeed, info.GetCutRate(tool)), tool);
            ret.ValueValidate();
            return ret;
        }

        void Show(SpeedInfo speed)
        {
            info = speed;
            txtF.Text = speed.ModalF.ToString(CultureInfo.InvariantCulture);
            txtS.Text = speed.ModalS.ToString(CultureInfo.InvariantCulture);
            txtEdge.Text = speed.GetFPerCutter(tool).ToString("0.###", CultureInfo.InvariantCulture);
            txtCutSpeed.Text = speed.GetCutRate(tool).ToString("0.###", CultureInfo.InvariantCulture);
            lblFUnit.Text = speed.ModalFUnit;
            lblSUnit.Text = speed.ModalSUnit;
        }

        static float Value(TextBox box, float current) =>
            float.TryParse(box.Text, NumberStyles.Float, CultureInfo.InvariantCulture, out var v) ? v : current;

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SpeedInfoCtrl), no);
    }
}
