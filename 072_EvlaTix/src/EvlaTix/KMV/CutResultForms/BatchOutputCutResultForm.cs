using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV
{
    /// <summary>
    /// The time chart's «measurement data Excel batch output»: the days and the times of day whose program runs are
    /// written (each run's cut result to its own workbook, CutResultExcels), the folder and the sample interval.
    /// The days start at the first run's day; the values stay readable after the dialog is disposed.
    /// </summary>
    public class BatchOutputCutResultForm : Form
    {
        readonly DateTimePicker dtpBegin = new DateTimePicker { Location = new Point(150, 12), Width = 130, Format = DateTimePickerFormat.Short };
        readonly DateTimePicker dtpEnd = new DateTimePicker { Location = new Point(300, 12), Width = 130, Format = DateTimePickerFormat.Short };
        readonly DateTimePicker dtpBeginTime = new DateTimePicker { Location = new Point(150, 46), Width = 130, Format = DateTimePickerFormat.Time, ShowUpDown = true };
        readonly DateTimePicker dtpEndTime = new DateTimePicker { Location = new Point(300, 46), Width = 130, Format = DateTimePickerFormat.Time, ShowUpDown = true };
        readonly TextBox txtSavePath = new TextBox { Location = new Point(150, 80), Width = 330 };
        readonly Button btnBrowse = new Button { Location = new Point(490, 78), Size = new Size(90, 26) };
        readonly NumericUpDown nudInterval = new NumericUpDown { Location = new Point(150, 114), Width = 100, DecimalPlaces = 1, Minimum = 0.1m, Maximum = 3600, Increment = 0.1m, Value = 1 };
        readonly Button btnOk = new Button { Location = new Point(380, 152), Size = new Size(95, 30) };
        readonly Button btnCancel = new Button { Location = new Point(485, 152), Size = new Size(95, 30), DialogResult = DialogResult.Cancel };

        public DateTime BeginDate { get; private set; }
        public DateTime EndDate { get; private set; }
        public TimeSpan BeginTime { get; private set; }
        public TimeSpan EndTime { get; private set; }
        public string SavePath { get; private set; } = "";
        /// <summary>Seconds between two rows</summary>
        public double Interval { get; private set; }

        /// <param name="firstResult">the first program run of the chart (null: today)</param>
        public BatchOutputCutResultForm(CutResult firstResult)
        {
            Text = ResStr(1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = MinimizeBox = false;
            ClientSize = new Size(595, 194);
            var day = (firstResult?.BeginDate ?? DateTime.Today).Date;
            dtpBegin.Value = dtpEnd.Value = day;
            dtpBeginTime.Value = day;
            dtpEndTime.Value = day.AddDays(1).AddSeconds(-1);
            foreach (var (text, y) in new[] { (ResStr(2), 15), (ResStr(3), 49), (ResStr(4), 83), (ResStr(6), 117) })
            {
                Controls.Add(new Label { Text = text, Location = new Point(12, y), AutoSize = true });
            }
            btnBrowse.Text = ResStr(5);
            btnOk.Text = ResStr(7);
            btnCancel.Text = ResStr(8);
            Controls.AddRange(new Control[] { dtpBegin, dtpEnd, dtpBeginTime, dtpEndTime, txtSavePath, btnBrowse, nudInterval, btnOk, btnCancel });
            CancelButton = btnCancel;
            btnBrowse.Click += (_, _) =>
            {
                using (var dlg = new FolderBrowserDialog { SelectedPath = txtSavePath.Text })
                {
                    if (dlg.ShowDialog(this) == DialogResult.OK) txtSavePath.Text = dlg.SelectedPath;
                }
            };
            btnOk.Click += (_, _) =>
            {
                if (txtSavePath.Text.Trim() == "")
                {
                    MsgBox.Show(ResStr(9));
                    return;
                }
                BeginDate = dtpBegin.Value.Date;
                EndDate = dtpEnd.Value.Date;
                BeginTime = dtpBeginTime.Value.TimeOfDay;
                EndTime = dtpEndTime.Value.TimeOfDay;
                SavePath = txtSavePath.Text.Trim();
                Interval = (double)nudInterval.Value;
                DialogResult = DialogResult.OK;
                Close();
            };
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(BatchOutputCutResultForm), no);
    }
}
