using System.Collections.Generic;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.PerformanceCheckPlugin
{
    /// <summary>The lines of the performance check's result, to read and copy</summary>
    internal class ResultForm : KmDialogBase
    {
        public ResultForm(List<string> resultTexts)
        {
            Text = ViewerPlugin.ResStr.Get("ResultForm", 1);
            ClientSize = new System.Drawing.Size(640, 420);
            txtResult.Lines = resultTexts.ToArray();
            pnlMain.Controls.Add(txtResult);
            var btnClose = new KmButton { Text = ViewerPlugin.ResStr.Get("ResultForm", 2), Dock = DockStyle.Right, Width = 100 };
            btnClose.Click += (s, e) => Close();
            pnlMenu.Controls.Add(btnClose);
        }

        internal readonly TextBox txtResult = new TextBox { Name = "txtResult", Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill };
    }
}
