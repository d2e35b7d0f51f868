using System;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.RemoteCameraPlugin.Commons
{
    /// <summary>Asks whether a judge config is used: on or off, then OK or Cancel</summary>
    internal class EnabledForm : Ralvero.Common.UI.FormEx
    {
        private readonly RadioButton rdoOn = new RadioButton { Name = "rdoOn", Left = 20, Top = 40, Width = 200 };
        private readonly RadioButton rdoOff = new RadioButton { Name = "rdoOff", Left = 20, Top = 70, Width = 200 };

        public EnabledForm()
        {
            Text = ResStr(1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new System.Drawing.Size(300, 150);
            var label = new Label { Text = ResStr(2), Left = 10, Top = 10, Width = 280 };
            rdoOn.Text = ResStr(3);
            rdoOff.Text = ResStr(4);
            var btnOk = new Button { Name = "btnOk", Text = ResStr(5), Left = 110, Top = 110, DialogResult = DialogResult.OK };
            var btnCancel = new Button { Name = "btnCancel", Text = ResStr(6), Left = 200, Top = 110, DialogResult = DialogResult.Cancel };
            Controls.AddRange(new Control[] { label, rdoOn, rdoOff, btnOk, btnCancel });
            AcceptButton = btnOk;
            CancelButton = btnCancel;
        }

        public bool IsEnabled
        {
            get => rdoOn.Checked;
            set { rdoOn.Checked = value; rdoOff.Checked = !value; }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EnabledForm), no);
    }
}
