/*
 * Simulates a bank of digital inputs and outputs in a grid window, with bit states held in memory
 * rather than in hardware. Load builds one item per output and input, restores the window bounds
 * and each input's value and config from a param file, draws a header row, and then starts two
 * timers: one repaints every row from the items, the other moves inputs that blink or follow
 * another bit. Other code reads and writes bits through GetInState, GetOutState and SetOutState.
 * Closing stops both timers and saves the file.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.Drawing;
using System.IO;

using StringMixIn = Ralvero.Common.Data.StringMixIn;
using ListMixIn = Ralvero.Common.Data.IListMixIn;
using BoolMixIn = Ralvero.Common.Data.BoolMixIn;

namespace Ralvero.Common.Device
{
    internal partial class DioDebugForm : DialogBase
    {
        /// <summary>
        /// Only used to fetch row names; when null, the name cells are set to null and show empty.
        /// </summary>
        public DioBase Dio { get; set; }

        /// <summary>
        /// Set these before the form loads, because Load sizes Outs and Ins from them once and the
        /// bounds checks below keep using them.
        /// </summary>
        public int OutCount { get; set; } = 64;
        public int InCount  { get; set; } = 64;

        /// <summary>
        /// The list index is the bit number, which is the grid row index minus one because row 0 is
        /// the header.
        /// </summary>
        private List<DioDebugOutItem> Outs { get; } = new List<DioDebugOutItem>();
        private List<DioDebugInItem> Ins { get; } = new List<DioDebugInItem>();

        public DioDebugForm()
        {
            this.InitializeComponent();
        }

        private void DioDebugForm_Load(object sender, EventArgs e)
        {
            // The lists must exist before ReadFile, since it restores only as many inputs as Ins
            // holds.
            for (int no = 0; no < OutCount; no++)
            {
                Outs.Add(new DioDebugOutItem());
            }

            for (int no = 0; no < InCount; no++)
            {
                Ins.Add(new DioDebugInItem());
            }

            //位置、サイズ、パラメータ読み込み
            this.ReadFile();

            //タイトル
            this.Text = "DIO {0}".FormatStr(this.Name);

            //常に前面
            TopMost = false;
            TopMost = true;

            //IN/OUT表示
            dgv.RowCount = Math.Max(OutCount, InCount) + 1;
            // Row 0 acts as the header, because column headers are hidden; its cells become
            // read-only text cells, which also replaces the button cell in the config column. With
            // 64 outputs and 64 inputs the grid has 65 rows.
            for (int c = 0; c < dgv.ColumnCount; c++)
            {
                var cell = dgv.Rows[0].Cells[c] = new DataGridViewTextBoxCell();
                cell.ReadOnly = true;

                cell.Style.SetColors(Color.Black, SystemColors.Control);
            }

            dgv[colNo, 0].Value = "No";

            dgv[colOutName, 0].Value = "OUT";
            // OUT spans the name and value columns; IN spans the name, value and config columns.
            dgv[colOutName, 0].SetSpan(2, 1);

            dgv[colInName, 0].Value = "IN";
            dgv[colInName, 0].SetSpan(3, 1);

            for (int r = 1; r < dgv.RowCount; r++)
            {
                dgv[colNo, r].Value = r - 1;

                dgv[colInConfig, r].Value = "...";
                dgv[colInConfig, r].ToolTipText = "Edit";
            }

            // The timers start only now, because both tick handlers index the grid rows and the
            // item lists.
            tmrDraw.Enabled = true;
            tmrInRefresh.Enabled = true;
        }

        /// <summary>
        /// An out-of-range bit returns false instead of throwing.
        /// </summary>
        public bool GetInState(int bit)
        {
            if (bit < 0 || bit >= InCount)
                return false;

            return Ins[bit].Value;
        }

        public bool GetOutState(int bit)
        {
            if (bit < 0 || bit >= OutCount)
                return false;

            return Outs[bit].Value;
        }

        /// <summary>
        /// An out-of-range bit is ignored silently.
        /// </summary>
        public void SetOutState(int bit, bool on)
        {
            if (bit < 0 || bit >= OutCount)
                return;

            Outs[bit].Value = on;
        }

        /// <summary>
        /// Rewrites every row on each tick. When the counts differ, rows past a list's end show an
        /// empty value; for example, with OutCount 32 and InCount 64, rows 33 to 64 have a blank
        /// OUT value.
        /// </summary>
        private void tmrDraw_Tick(object sender, EventArgs e)
        {
            for (int r = 1; r < dgv.RowCount; r++)
            {
                int no = r - 1;

                //OUT
                dgv[colOutName, r].Value = Dio?.GetOutName(no);

                if (Outs.ContainsIndex(no))
                {
                    dgv[colOutValue, r].Value = Outs[no].Value ? ResStr(1) : ResStr(2);
                }
                else
                {
                    dgv[colOutValue, r].Value = "";
                }

                //IN
                dgv[colInName, r].Value = Dio?.GetInName(no);

                if(Ins.ContainsIndex(no))
                {
                    dgv[colInValue, r].Value = Ins[no].Value ? ResStr(3) : ResStr(4);

                    // A white background marks the toggle-mode inputs, which are the only inputs
                    // that can be clicked in dgv_CellClick.
                    dgv[colInValue, r].Style.SetBackColors(Ins[no].Config.Mode == DioDebugInMode.Toggle ? Color.White : SystemColors.Control);
                }
                else
                {
                    dgv[colInValue, r].Value = "";

                    dgv[colInValue, r].Style.SetBackColors(SystemColors.Control);
                }
            }
        }

        private void DioDebugForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            tmrInRefresh.Enabled = false;
            tmrDraw.Enabled = false;

            //パラメータ保存
            this.WriteFile();
        }

        /// <summary>
        /// Any exception is swallowed. A missing file leaves the defaults (location 0,0, size
        /// 260x300), and a failure partway through keeps the values already read.
        /// </summary>
        private void ReadFile()
        {
            try
            {
                using (var ini = new IniOnMemory(this.FilePath))
                {
                    //一般
                    ini.Section = "General";

                    this.WindowState = ini.GetValue<FormWindowState>("WindowState", FormWindowState.Normal);
                    this.Location = ini.GetValue<Point>("Location", new Point(0, 0));
                    this.Size = ini.GetValue<Size>("Size", new Size(260, 300));

                    //IN個別
                    ini.Section = "Ins";

                    for (int i = 0; i < Ins.Count; i++)
                    {
                        // The per-index SubKey keeps each input's Value and config entries apart
                        // under the same section.
                        ini.SubKey = i.ToString();

                        Ins[i].Value = ini.GetValue<bool>("Value", false);
                        Ins[i].Config.Read(ini);
                    }
                }
            }
            catch (Exception)
            {
                //エラーは無視
            }
        }

        private void WriteFile()
        {
            try
            {
                using (var ini = new IniOnMemory(this.FilePath))
                {
                    //一般
                    ini.Section = "General";

                    ini.SetValue<FormWindowState>("WindowState", this.WindowState);

                    // Bounds are saved only in the Normal state, so a minimized or maximized size
                    // is never stored as the window size.
                    if (this.WindowState == FormWindowState.Normal)
                    {
                        ini.SetValue<Point>("Location", this.Location);
                        ini.SetValue<Size>("Size", this.Size);
                    }

                    //IN個別
                    ini.Section = "Ins";

                    for (int i = 0; i < Ins.Count; i++)
                    {
                        ini.SubKey = i.ToString();

                        ini.SetValue<bool>("Value", Ins[i].Value);
                        Ins[i].Config.Write(ini, true);
                    }
                }
            }
            catch (Exception)
            {
                //エラーは無視
            }
        }

        private string FilePath
        {
            // The file sits next to the executable and is keyed by the form Name, so forms with
            // different Names keep separate files; for Name "A" the file is DioDebugA.param.
            get { return "{0}\\DioDebug{1}.param".FormatStr(Path.GetDirectoryName(Application.ExecutablePath), this.Name); }
        }

        private static string ResStr(int no)
        {
            return ResString.GetStr("DioDebugForm", no);
        }

        private void dgv_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Row 0 is the header row, and a negative index is a column-header click.
            if (e.RowIndex <= 0)
                return;

            int no = e.RowIndex - 1;

            if (e.ColumnIndex == colInValue.Index)
            {
                if (Ins.ContainsIndex(no).Not()) return;

                //トグル以外は操作不可
                if (Ins[no].Config.Mode != DioDebugInMode.Toggle)
                    return;

                Ins[no].Value = !Ins[no].Value;
            }

            if (e.ColumnIndex == colInConfig.Index)
            {
                if (Ins.ContainsIndex(no).Not()) return;

                // The dialog edits a copy, and changes reach the input only when the dialog
                // closes; no is captured by the closure for that write-back.
                var frm = new DioDebugInConfigForm();
                frm.Config.CopyFrom(Ins[no].Config);

                //パラメータ更新
                frm.FormClosed += (sx, ex) =>
                {
                    Ins[no].Config.CopyFrom(frm.Config);
                };

                // Opens the dialog as a drop-down just below the clicked cell.
                var rect = dgv.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, true);
                frm.ShowDropDown(dgv, rect.Left, rect.Bottom);
            }
        }

        /// <summary>
        /// Runs over all inputs on each tick. An item has a single Mode, so at most one of the
        /// three branches acts on it.
        /// </summary>
        private void tmrInRefresh_Tick(object sender, EventArgs e)
        {
            foreach (var item in Ins)
            {
                if (item.Config.Mode == DioDebugInMode.Blink)
                {
                    //反転
                    if ((DateTime.Now - item.ValueChangedDate).TotalSeconds >= item.Config.Interval)
                    {
                        item.Value = item.Value.Not();
                    }
                }
                if (item.Config.Mode == DioDebugInMode.OutSync)
                {
                    // Copies the linked output once it has held its value for Delay seconds. If
                    // the lookup by SyncNo yields null, the input keeps its value.
                    var o = Outs.ValueOrDefault(item.Config.SyncNo);
                    if (o != null)
                    {
                        if ((DateTime.Now - o.ValueChangedDate).TotalSeconds >= item.Config.Delay)
                        {
                            item.Value = o.Value;
                        }
                    }
                }
                if (item.Config.Mode == DioDebugInMode.InSync)
                {
                    // Same rule as OutSync, but it follows another input.
                    var o = Ins.ValueOrDefault(item.Config.SyncNo);
                    if (o != null)
                    {
                        if ((DateTime.Now - o.ValueChangedDate).TotalSeconds >= item.Config.Delay)
                        {
                            item.Value = o.Value;
                        }
                    }
                }
            }
        }

        private void DioDebugForm_Shown(object sender, EventArgs e)
        {
            // Repeats the TopMost reset from Load, now that the window is visible.
            TopMost = false;
            TopMost = true;
        }
    }
}
