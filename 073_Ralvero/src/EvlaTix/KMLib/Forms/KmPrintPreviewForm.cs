using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>
    /// The print preview of a print sequence's document: its pages one under another, a page
    /// setup button (where SettingVisible) and a print button that hands on to the sequence.
    /// </summary>
    public class KmPrintPreviewForm : Form
    {
        private readonly PrintPreviewControl preview = new PrintPreviewControl { Dock = DockStyle.Fill, Name = "preview", AutoZoom = true };
        private readonly FlowLayoutPanel pnlTool = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 36, Name = "pnlTool" };
        private readonly Button btnPrint = new Button { Name = "btnPrint", AutoSize = true };
        private readonly Button btnSetting = new Button { Name = "btnSetting", AutoSize = true };
        private readonly Button btnClose = new Button { Name = "btnClose", AutoSize = true };

        public KmPrintPreviewForm()
        {
            Text = ResString.GetStr("PrintPreviewForm", 4);
            btnPrint.Text = ResString.GetStr("PrintPreviewForm", 1);
            btnSetting.Text = ResString.GetStr("PrintPreviewForm", 2);
            btnClose.Text = ResString.GetStr("PrintPreviewForm", 3);
            Size = new Size(800, 900);
            StartPosition = FormStartPosition.CenterParent;
            pnlTool.Controls.AddRange(new Control[] { btnPrint, btnSetting, btnClose });
            Controls.Add(preview);
            Controls.Add(pnlTool);
            btnPrint.Click += (s, e) => { Seq.Execute(); Close(); };
            btnSetting.Click += (s, e) =>
            {
                using (var dialog = new PageSetupDialog { Document = Seq.Document })
                {
                    if (dialog.ShowDialog(this) == DialogResult.OK) preview.InvalidatePreview();
                }
            };
            btnClose.Click += (s, e) => Close();
            Load += (s, e) => { btnSetting.Visible = SettingVisible; preview.Document = Seq.Document; };
        }

        /// <summary>The sequence whose document is previewed and printed</summary>
        public IPrintSeq Seq { get; set; }

        /// <summary>The page setup button is shown</summary>
        public bool SettingVisible { get; set; }
    }
}
