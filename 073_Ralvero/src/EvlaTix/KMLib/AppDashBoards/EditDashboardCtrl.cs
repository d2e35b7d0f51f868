using System;
using System.Windows.Forms;

namespace EvlaTix.KMLib.AppDashBoards
{
    /// <summary>The button that adds the form's app to the dashboard</summary>
    public class EditDashboardCtrl : UserControl
    {
        public event EventHandler EditDashboard;

        public AppDashboardSeq DashboardSeq { get; set; }

        public EditDashboardCtrl()
        {
            var button = new Button { Dock = DockStyle.Fill, Text = "+" };
            button.Click += (s, e) => EditDashboard?.Invoke(this, EventArgs.Empty);
            Controls.Add(button);
        }
    }
}
