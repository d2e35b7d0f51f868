using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using GalleVio.TimeBasedMaintenance;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.TimeBasedMaintenances
{
    /// <summary>
    /// An inspection not done yet: «Start» starts it on the server (StartMcInspection), «Complete» records its result,
    /// man-hours and remarks (CompleteMcInspection); the server's refusals (locked, already started, not started,
    /// already completed) give their message. Either closes the form with OK.
    /// </summary>
    public class InspectionProgressForm : KmDialogBase
    {
        readonly PictureBox pic = new PictureBox { Dock = DockStyle.Left, Width = 160, SizeMode = PictureBoxSizeMode.Zoom };
        readonly Label lblInfo = new Label { Name = "lblInfo", Dock = DockStyle.Top, Height = 110 };
        readonly FlowLayoutPanel pnlEdit = new FlowLayoutPanel { Dock = DockStyle.Fill };
        readonly ComboBox cboResult = new ComboBox { Name = "cboResult", DropDownStyle = ComboBoxStyle.DropDownList, Width = 100 };
        readonly NumericUpDown numManHours = new NumericUpDown { Name = "numManHours", DecimalPlaces = 2, Maximum = 744, Width = 80 };
        readonly TextBox txtRemarks = new TextBox { Name = "txtRemarks", Width = 380 };
        readonly Button btnStart = new Button { Name = "btnStart", Dock = DockStyle.Right, Width = 120 };
        readonly Button btnComplete = new Button { Name = "btnComplete", Dock = DockStyle.Right, Width = 120 };

        /// <summary>Opened on the machine's logger (else on the viewer)</summary>
        public bool IsForLogger { get; set; }

        public McInspection Inspection { get; private set; } = new McInspection();

        public InspectionProgressForm()
        {
            Width = 600;
            Height = 380;
            btnStart.Text = ResStr(1);
            btnComplete.Text = ResStr(2);
            cboResult.Items.AddRange(new object[] { McInspectionResultType.Ok, McInspectionResultType.Ng });
            cboResult.SelectedIndex = 0;
            pnlEdit.Controls.Add(new Label { Text = ResStr(3), AutoSize = true });
            pnlEdit.Controls.Add(cboResult);
            pnlEdit.Controls.Add(new Label { Text = ResStr(4), AutoSize = true });
            pnlEdit.Controls.Add(numManHours);
            pnlEdit.Controls.Add(new Label { Text = ResStr(5), AutoSize = true });
            pnlEdit.Controls.Add(txtRemarks);
            pnlMain.Controls.Add(pnlEdit);
            pnlMain.Controls.Add(lblInfo);
            pnlMain.Controls.Add(pic);
            pnlMenu.Controls.Add(btnStart);
            pnlMenu.Controls.Add(btnComplete);
            btnStart.Click += (s, e) => Start();
            btnComplete.Click += (s, e) => Complete();
        }

        public void Init(MachineInfo mc, Bitmap img, McMaintenanceItem item, McInspection inspection)
        {
            Inspection = inspection.Copy();
            Text = ResStr(6) + " - " + mc.Name;
            pic.Image = img;
            lblInfo.Text = InspectionResultForm.Describe(mc, item, inspection);
            var started = inspection.State == McInspectionState.Started;
            btnStart.Enabled = started.Not();
            btnComplete.Enabled = started;
            pnlEdit.Enabled = started;
        }

        void Start()
        {
            Inspection.StartDate = DateTime.Now;
            var result = Plugin.PluginHost.Service.StartMcInspection(Inspection);
            if (result.IsErrorByLocked || result.IsErrorByAlreadyStarted)
            {
                MsgBox.Show(ResStr(result.IsErrorByLocked ? 7 : 8), Text, MsgBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            Inspection = result.StartedInspection;
            DialogResult = DialogResult.OK;
            Close();
        }

        void Complete()
        {
            Inspection.Result = (McInspectionResultType)cboResult.SelectedItem;
            Inspection.ActualManHours = (double)numManHours.Value;
            Inspection.Remarks = txtRemarks.Text.Trim();
            Inspection.EndDate = DateTime.Now;
            Inspection.Validate();
            var result = Plugin.PluginHost.Service.CompleteMcInspection(Inspection);
            if (result.IsErrorByLocked || result.IsErrorByNotStarted || result.IsErrorByAlreadyCompleted)
            {
                MsgBox.Show(ResStr(result.IsErrorByLocked ? 7 : result.IsErrorByNotStarted ? 9 : 10), Text, MsgBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            Inspection = result.CompletedInspection;
            DialogResult = DialogResult.OK;
            Close();
        }

        static string ResStr(int no) => App.ResStr.Get(nameof(InspectionProgressForm), no);
    }
}
