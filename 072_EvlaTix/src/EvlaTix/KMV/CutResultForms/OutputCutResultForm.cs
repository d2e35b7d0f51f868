using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.CutResults;

namespace EvlaTix.KMV
{
    /// <summary>
    /// The cut result's Excel output (the cut result screen's measurement data and FFT data items, a process row's
    /// process data Excel): the folder, the sample interval, the macro sheets and the high sampling sheet; «Output» writes the workbook
    /// through CutResultExcel.
    /// </summary>
    public class OutputCutResultForm : Form
    {
        readonly ICutResult result;
        readonly bool fftMode;
        readonly int pathIndex;
        readonly bool highSamplingRead;
        readonly TextBox txtSavePath = new TextBox { Location = new Point(150, 12), Width = 330 };
        readonly Button btnBrowse = new Button { Location = new Point(490, 10), Size = new Size(90, 26) };
        readonly NumericUpDown nudInterval = new NumericUpDown { Location = new Point(150, 48), Width = 100, DecimalPlaces = 1, Minimum = 0.1m, Maximum = 3600, Increment = 0.1m, Value = 1 };
        readonly CheckBox chkMacro = new CheckBox { Location = new Point(150, 82), AutoSize = true };
        readonly CheckBox chkHighSampling = new CheckBox { Location = new Point(150, 104), AutoSize = true, Checked = true };
        readonly Button btnOutput = new Button { Location = new Point(380, 120), Size = new Size(95, 30) };
        readonly Button btnCancel = new Button { Location = new Point(485, 120), Size = new Size(95, 30), DialogResult = DialogResult.Cancel };

        /// <summary>The files the last output wrote</summary>
        public string SavedPath { get; private set; } = "";

        public OutputCutResultForm(ICutResult result, bool fftMode = false, int pathIndex = 0)
        {
            this.result = result;
            this.fftMode = fftMode;
            this.pathIndex = pathIndex;
            Text = ResStr(fftMode ? 15 : 1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = MinimizeBox = false;
            ClientSize = new Size(595, 162);
            Controls.Add(new Label { Text = ResStr(2), Location = new Point(12, 15), AutoSize = true });
            Controls.Add(new Label { Text = ResStr(4), Location = new Point(12, 51), AutoSize = true });
            btnBrowse.Text = ResStr(3);
            chkMacro.Text = ResStr(5);
            // The FFT data has no program rows for the macro sheets
            chkMacro.Visible = fftMode.Not();
            // The high sampling sheet holds the recording read for the cut (its screen's «Show high sampling data»)
            chkHighSampling.Text = ResStr(16);
            chkHighSampling.Visible = highSamplingRead = fftMode.Not() && result.TargetPathResult?.HighSamplingResult.TrendCount > 0;
            btnOutput.Text = ResStr(7);
            btnCancel.Text = ResStr(8);
            Controls.AddRange(new Control[] { txtSavePath, btnBrowse, nudInterval, chkMacro, chkHighSampling, btnOutput, btnCancel });
            CancelButton = btnCancel;
            btnBrowse.Click += (_, _) =>
            {
                using (var dlg = new FolderBrowserDialog { SelectedPath = txtSavePath.Text })
                {
                    if (dlg.ShowDialog(this) == DialogResult.OK) txtSavePath.Text = dlg.SelectedPath;
                }
            };
            btnOutput.Click += (_, _) => Output();
        }

        /// <summary>CutResult_{begin}_{machine}_Path{n}: the name of the workbook (its pages get _0, _1… when split)</summary>
        string FileName => $"CutResult_{result.BeginDate:yyyyMMddHHmmss}_{result.Mc.Name}_Path{pathIndex + 1}";

        void Output()
        {
            var savePath = txtSavePath.Text.Trim();
            if (savePath == "")
            {
                MsgBox.Show(ResStr(9));
                return;
            }
            var args = new CutResultOutputArgs { SavePath = savePath, OutputSpan = (double)nudInterval.Value, MacroEnabled = chkMacro.Checked && fftMode.Not(), HighSamplingOutEnabled = highSamplingRead && chkHighSampling.Checked };
            var ok = false;
            Skin.ExceptionMsg(() => Skin.CancelableProgress(ResStr(10), 0, progress =>
            {
                ok = CutResultExcel.Write(args.SavePath, FileName, result, TimeSpan.FromSeconds(args.OutputSpan), null, fftMode, pathIndex, result.Mc, progress, args);
            }));
            if (ok.Not())
            {
                MsgBox.Show(ResStr(12));
                return;
            }
            SavedPath = Path.Combine(savePath, FileName + "." + CutResultExcel.Extension);
            MsgBox.Show(StringMixIn.FormatStr(ResStr(11), SavedPath));
            DialogResult = DialogResult.OK;
            Close();
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(OutputCutResultForm), no);
    }
}
