using Ralvero.Common.UI;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.ProductionPlanPlugin
{
    /// <summary>
    /// The date picker the plan grid drops down under a date cell: a calendar, and where the date
    /// supports it an "automatic" switch; closes with OK (a date chosen) or Cancel.
    /// </summary>
    class DateSelectForm : Form
    {
        private readonly MonthCalendar calendar = new MonthCalendar { MaxSelectionCount = 1, Location = new Point(4, 4) };
        private readonly CheckBox chkAuto = new CheckBox { AutoSize = true };
        private readonly Button btnOk = new Button { Text = "OK", DialogResult = DialogResult.OK, Width = 80 };
        private readonly Button btnCancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Width = 80 };

        public DateSelectForm(bool autoSupport, bool auto, DateTime date)
        {
            FormBorderStyle = FormBorderStyle.None;
            chkAuto.Text = ViewerPlugin.ResStr.Get(nameof(DateSelectForm), 1);
            chkAuto.Visible = autoSupport;
            chkAuto.Checked = autoSupport && auto;
            calendar.SetDate(date);
            Controls.AddRange(new Control[] { calendar, chkAuto, btnOk, btnCancel });
            chkAuto.Location = new Point(4, calendar.Bottom + 6);
            btnOk.Location = new Point(4, chkAuto.Bottom + 6);
            btnCancel.Location = new Point(btnOk.Right + 6, btnOk.Top);
            ClientSize = new Size(Math.Max(calendar.Right, btnCancel.Right) + 4, btnOk.Bottom + 4);
            btnOk.Click += (s, e) => Close();
            btnCancel.Click += (s, e) => Close();
        }

        public bool Auto => chkAuto.Checked;

        public DateTime Date => calendar.SelectionStart.Date;
    }
}
