using System;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    /// <summary>A calendar dropped down at a point of a control; Date is the chosen day, DialogResult OK once one is chosen</summary>
    public class DateSelectForm : Form
    {
        readonly MonthCalendar calendar = new MonthCalendar { MaxSelectionCount = 1 };

        public DateTime Date { get; private set; }

        /// <summary>hasTime, canClear: the calendar shows the day alone</summary>
        public DateSelectForm(bool hasTime, bool canClear, DateTime date)
        {
            Date = date;
            FormBorderStyle = FormBorderStyle.None;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            calendar.SetDate(date);
            Controls.Add(calendar);
            ClientSize = calendar.Size;
            DialogResult = DialogResult.Cancel;
            calendar.DateSelected += (_, e) => { Date = e.Start; DialogResult = DialogResult.OK; Close(); };
            Deactivate += (_, _) => Close();
        }

        public void ShowDropDown(Control owner, int x, int y)
        {
            Location = owner.PointToScreen(new Point(x, y));
            Show(owner.FindForm());
        }
    }
}
