using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;

namespace EvlaTix.EdgeDeviceStatusPlugin
{
    /// <summary>
    /// The edge devices' status list the plug-in's menu item opens: one row per device (its PC, its
    /// machine, its state coloured as DisplayInfo gives it, its last data time), the PC-name filter,
    /// the exclusion setting and the Excel output. StatusSeq reloads it every minute.
    /// </summary>
    public class StatusForm : MdiChildFormBase
    {
        readonly StatusSeq _seq;
        readonly System.Threading.Thread _uiThread = System.Threading.Thread.CurrentThread;
        readonly DataGridViewEx dgv = new DataGridViewEx { Dock = DockStyle.Fill, AllowUserToAddRows = false, ReadOnly = true, RowHeadersVisible = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
        readonly TextBox txtFilter = new TextBox { Location = new Point(8, 11), Width = 180 };
        readonly KmButton btnExclude = new KmButton { Location = new Point(196, 8), Size = new Size(120, 30) };
        readonly KmButton btnExcel = new KmButton { Location = new Point(324, 8), Size = new Size(40, 30) };
        readonly Label lblCount = new Label { Location = new Point(372, 14), AutoSize = true };
        readonly DataGridViewTextBoxColumn clmNo = new DataGridViewTextBoxColumn { HeaderText = "No", FillWeight = 10 };
        readonly DataGridViewTextBoxColumn clmPc = new DataGridViewTextBoxColumn { HeaderText = "PC", FillWeight = 30 };
        readonly DataGridViewTextBoxColumn clmMc = new DataGridViewTextBoxColumn { HeaderText = "Mc", FillWeight = 30 };
        readonly DataGridViewTextBoxColumn clmState = new DataGridViewTextBoxColumn { FillWeight = 40 };
        readonly DataGridViewTextBoxColumn clmLast = new DataGridViewTextBoxColumn { FillWeight = 25 };

        public StatusForm()
        {
            Text = ViewerPlugin.ResStr.Get("ViewerPlugin", 1);
            Icon = Icon.FromHandle(Properties.Resources.EdgeDeviceStatus.GetHicon());
            ConfigPanelVisible = false;
            clmState.HeaderText = ResStr(9);
            clmLast.HeaderText = "Last data (UTC)";
            btnExclude.Text = ResStr(17);
            btnExcel.Image = Properties.Resources.Excel20;
            dgv.Columns.AddRange(clmNo, clmPc, clmMc, clmState, clmLast);
            pnlTool.Controls.AddRange(new Control[] { txtFilter, btnExclude, btnExcel, lblCount });
            pnlMain.Controls.Add(dgv);

            txtFilter.TextChanged += (s, e) => { _seq.Config.FilterText = txtFilter.Text; RefreshDgv(); };
            btnExclude.Click += (s, e) => Skin.ExceptionMsg(() => { _seq.Select(this); RefreshDgv(); });
            btnExcel.Click += (s, e) => Skin.ExceptionMsg(() => _seq.OutputExcel(dgv));
            dgv.CellMouseClick += (s, e) =>
            {
                if (e.RowIndex < 0 || e.Button != MouseButtons.Right) return;
                if (dgv.Rows[e.RowIndex].Tag is EdgeDeviceMngInfo info) Skin.ExceptionMsg(() => _seq.ShowMenu(info));
            };
            _seq = new StatusSeq(this);
            txtFilter.Text = _seq.Config.FilterText;
        }

        public override string MenuId => ViewerPlugin.MenuId;

        /// <summary>Shows whether a reload is running (called from the reload's thread too)</summary>
        public void Draw()
        {
            if (OnUiThread(Draw)) return;
            Cursor = _seq.IsLoading ? Cursors.AppStarting : Cursors.Default;
        }

        /// <summary>Fills the list with the filtered devices (called from the reload's thread too)</summary>
        public void RefreshDgv()
        {
            if (_seq == null || OnUiThread(RefreshDgv)) return;
            var infos = _seq.FilteredDeviceInfos;
            dgv.Rows.Clear();
            foreach (var (info, i) in infos.Select((x, i) => (x, i)))
            {
                var disp = info.DisplayInfo();
                var mc = _seq.Mcs.ValueOrDefault(info.McId);
                var row = dgv.Rows[dgv.Rows.Add(i + 1, info.RunningPcName, mc?.Name ?? info.McId, disp.StateText, info.OperationWriteUtcTime)];
                row.Tag = info;
                row.Cells[clmState.Index].Style.BackColor = disp.BackColor;
                row.Cells[clmState.Index].Style.ForeColor = disp.ForeColor;
            }
            lblCount.Text = ResStr(1).FormatStr(infos.Count, _seq.DeviceInfos.Count);
            Draw();
        }

        /// <summary>
        /// True when the call was handed to the form's thread (or the form has no window yet, or
        /// none any more); the caller then stops.
        /// </summary>
        bool OnUiThread(System.Action action)
        {
            if (IsClosed || IsDisposed || !IsHandleCreated) return true;
            // The form's own thread, not InvokeRequired: under Mono that is false while the window is being made,
            // and the reload thread's RefreshDgv then ran beside the form's own (every row twice)
            if (System.Threading.Thread.CurrentThread == _uiThread) return false;
            BeginInvoke(action);
            return true;
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            RefreshDgv();
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(StatusForm), no);
    }
}
