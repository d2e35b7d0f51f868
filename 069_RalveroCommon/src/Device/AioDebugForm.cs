/*
 * Runs a debug window that simulates 32 analog input channels, each backed by a generator whose
 * current value is exposed through GetValue. On Load it creates the channel items, restores window
 * placement and per-channel settings from a param file, rebuilds the generators and resets them to
 * one shared time. It then builds a grid with one header row plus one row per channel. A timer
 * refreshes the names and values in the grid, and cell clicks start or stop generators or open a
 * settings dropdown. On close the timer stops and the state is written back to the file.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.IO;
using System.Drawing;

namespace Ralvero.Common.Device
{
    internal class AioDebugForm : DialogBase
    {
        private System.ComponentModel.IContainer components;
        private DataGridViewEx dgv;
        private Timer tmrDraw;
        private DataGridViewTextBoxColumn colNo;
        private DataGridViewTextBoxColumn colInName;
        private DataGridViewTextBoxColumn ColInValue;
        private DataGridViewButtonColumn colInStart;
        private DataGridViewButtonExColumn ColInConfig;

        /// <summary>
        /// Index in this list is the channel number; its grid row is that index plus
        /// HeaderRowCount.
        /// </summary>
        private List<AioDebugInItem> Ins { get; } = new List<AioDebugInItem>();
        public AioBase Aio { get; set; }

        public AioDebugForm()
        {
            this.InitializeComponent();
        }

        private void AioDebugForm_Load(object sender, EventArgs e)
        {
            // The items must exist before ReadFile, because ReadFile loads one setting block per
            // existing item and RefreshGenerator then uses those settings.
            for (int i = 0; i < this.InCount; i++)
            {
                this.Ins.Add(new AioDebugInItem());
            }
            this.ReadFile();
            foreach (AioDebugInItem c in this.Ins)
            {
                c.RefreshGenerator();
            }
            // Resets every generator to the same timestamp so all channels share a common time
            // base.
            this.ResetIns();
            this.Text = "AIO {0}".FormatStr(this.Name);
            // Switching TopMost off and back on sets the topmost state again; Shown repeats this.
            this.TopMost = false;
            this.TopMost = true;

            // For example, 32 channels plus 1 header row gives 33 rows.
            this.dgv.RowCount = this.InCount + HeaderRowCount;
            for (int r = 0; r < HeaderRowCount; r++)
            {
                for (int c = 0; c < this.dgv.ColumnCount; c++)
                {
                    // Header cells become plain read-only text cells, so the button columns show
                    // no buttons in row 0.
                    DataGridViewCell cell = this.dgv[c, r] = new DataGridViewTextBoxCell();
                    cell.ReadOnly = true;
                    cell.Style.SetColors(Color.Black, SystemColors.Control);
                }
            }
            this.dgv[this.colNo, 0].Value = "No";
            // The "IN >" label spans the four columns from colInName to ColInConfig; clicking any
            // of them in row 0 starts or stops all channels.
            this.dgv[this.colInName, 0].SetSpan(4, 1);
            this.dgv[this.colInName, 0].Value = "IN >";
            for (int i = 0; i < this.InCount; i++)
            {
                int r = i + HeaderRowCount;
                this.dgv[this.colNo, r].Value = i;
                this.dgv[this.colInStart, r].Value = ">";
                this.dgv[this.colInStart, r].ToolTipText = "Start";
                this.dgv[this.ColInConfig, r].Value = "...";
                this.dgv[this.ColInConfig, r].ToolTipText = "Edit";
            }
            this.tmrDraw.Enabled = true;
        }

        private void AioDebugForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            this.tmrDraw.Enabled = false;
            this.WriteFile();
        }

        private int InCount { get { return 32; } }

        /// <summary>
        /// A channel outside the list returns 0 instead of throwing.
        /// </summary>
        public float GetValue(int ch, DateTime date)
        {
            if (!this.Ins.ContainsIndex(ch))
            {
                return 0f;
            }
            return this.Ins[ch].Generator.GetValue(date).ToFloat();
        }

        private string FilePath
        {
            get
            {
                // The form's Name is part of the file name, so a form named "A" uses
                // AioDebugA.param next to the executable.
                return "{0}\\AioDebug{1}.param".FormatStr(Path.GetDirectoryName(Application.ExecutablePath), this.Name);
            }
        }
        private void ReadFile()
        {
            // Any read failure is ignored and the form keeps the values set so far.
            try
            {
                using (IniBase ini = new IniOnMemory(this.FilePath))
                {
                    ini.Section = "General";
                    this.WindowState = ini.GetValue("WindowState", FormWindowState.Normal);
                    this.Location = ini.GetValue("Location", new Point(0, 0));
                    this.Size = ini.GetValue("Size", new Size(220, 300));

                    ini.Section = "Ins";
                    for (int i = 0; i < this.Ins.Count; i++)
                    {
                        AioDebugInItem v = this.Ins[i];
                        // Each channel's settings are stored under its own index as the subkey.
                        ini.SubKey = i.ToString();
                        v.Config.Read(ini);
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        private void WriteFile()
        {
            try
            {
                using (IniBase ini = new IniOnMemory(this.FilePath))
                {
                    ini.Section = "General";
                    ini.SetValue("WindowState", this.WindowState);
                    // Bounds are saved only in the Normal state, so the bounds of a minimized or
                    // maximized window do not replace the restored placement.
                    if (this.WindowState == FormWindowState.Normal)
                    {
                        ini.SetValue("Location", this.Location);
                        ini.SetValue("Size", this.Size);
                    }

                    ini.Section = "Ins";
                    for (int i = 0; i < this.Ins.Count; i++)
                    {
                        AioDebugInItem v = this.Ins[i];
                        ini.SubKey = i.ToString();
                        v.Config.Write(ini, true);
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        private int HeaderRowCount { get { return 1; } }

        private void tmrDraw_Tick(object sender, EventArgs e)
        {
            // Starts after the header row, so i runs from 0 to InCount - 1.
            for (int r = this.HeaderRowCount; r < this.dgv.RowCount; r++)
            {
                int i = r - this.HeaderRowCount;

                // When Aio is null the name cell gets null and shows empty.
                this.dgv[this.colInName, r].Value = this.Aio?.GetInName(i);
                if (this.Ins.ContainsIndex(i))
                {
                    this.dgv[this.ColInValue, r].Value = this.Ins[i].Generator.GetValue().ToString("0.0000");
                    // White marks a running generator and light gray a stopped one.
                    this.dgv[this.ColInValue, r].Style.SetBackColors(this.Ins[i].Generator.IsOn ? Color.White : Color.LightGray);
                }
                else
                {
                    this.dgv[this.ColInValue, r].Value = "";
                    this.dgv[this.ColInValue, r].Style.SetBackColors(SystemColors.Control);
                }
            }
        }

        private void dgv_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            int i = e.RowIndex - this.HeaderRowCount;

            // The whole row-0 toggle follows the first channel: if it runs, every channel stops;
            // otherwise every channel starts with the same timestamp.
            if (e.RowIndex == 0 && e.ColumnIndex.EqualsAny(new int[] { this.colInName.Index, this.ColInValue.Index, this.colInStart.Index, this.ColInConfig.Index }))
            {
                bool start = this.Ins.GetFirst().Generator.IsOn;
                DateTime date = DateTime.Now;
                foreach (AioDebugInItem v in this.Ins)
                {
                    if (start)
                    {
                        v.Generator.Stop();
                    }
                    else
                    {
                        v.Generator.Start(date);
                    }
                }
            }
            // A header click on the start column also reaches this check, but i is -1 there, so
            // ContainsIndex fails and the method returns.
            if (e.ColumnIndex == this.colInStart.Index)
            {
                if (!this.Ins.ContainsIndex(i))
                {
                    return;
                }
                if (this.Ins[i].Generator.IsOn)
                {
                    this.Ins[i].Generator.Stop();
                }
                else
                {
                    this.Ins[i].Generator.Start();
                }
            }

            if (e.ColumnIndex == this.ColInConfig.Index)
            {
                if (!this.Ins.ContainsIndex(i))
                {
                    return;
                }
                // The dropdown edits a copy. When it closes, the copy goes back into the item, the
                // generator is rebuilt and all generators are reset together. The lambda captures
                // i, which stays fixed for this click.
                AioDebugInConfigForm frm = new AioDebugInConfigForm();
                frm.Config.CopyFrom(this.Ins[i].Config);
                frm.FormClosed += (sx, ex) =>
                {
                    this.Ins[i].Config.CopyFrom(frm.Config);
                    this.Ins[i].RefreshGenerator();
                    this.ResetIns();
                };
                // The dropdown opens just below the clicked cell.
                Rectangle rect = this.dgv.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, true);
                frm.ShowDropDown(this.dgv, rect.Left, rect.Bottom);
            }
        }

        private void ResetIns()
        {
            DateTime date = DateTime.Now;
            foreach (AioDebugInItem v in this.Ins)
            {
                v.Generator.Reset(date);
            }
        }

        private void AioDebugForm_Shown(object sender, EventArgs e)
        {
            this.TopMost = false;
            this.TopMost = true;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The grid's column headers are hidden, so Load builds row 0 as a header by hand; the
        /// click, Load, Shown and FormClosed handlers are wired here.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            DataGridViewCellStyle dataGridViewCellStyle1 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle2 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle3 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle4 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle5 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle6 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle7 = new DataGridViewCellStyle();
            this.dgv = new DataGridViewEx();
            this.colNo = new DataGridViewTextBoxColumn();
            this.colInName = new DataGridViewTextBoxColumn();
            this.ColInValue = new DataGridViewTextBoxColumn();
            this.colInStart = new DataGridViewButtonColumn();
            this.ColInConfig = new DataGridViewButtonExColumn();
            this.tmrDraw = new Timer(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BackgroundColor = Color.White;
            this.dgv.BorderColor = SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = BorderStyle.None;
            this.dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle1.BackColor = SystemColors.Control;
            dataGridViewCellStyle1.Font = new Font("MS UI Gothic", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = DataGridViewTriState.True;
            this.dgv.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.ColumnHeadersVisible = false;
            this.dgv.Columns.AddRange(new DataGridViewColumn[] {
            this.colNo,
            this.colInName,
            this.ColInValue,
            this.colInStart,
            this.ColInConfig});
            dataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle2.BackColor = SystemColors.Window;
            dataGridViewCellStyle2.Font = new Font("MS UI Gothic", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle2.ForeColor = SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = DataGridViewTriState.False;
            this.dgv.DefaultCellStyle = dataGridViewCellStyle2;
            this.dgv.Dock = DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new Point(0, 0);
            this.dgv.Margin = new Padding(0);
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 17;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new Size(231, 277);
            this.dgv.TabIndex = 1;
            this.dgv.UseEditMenu = false;
            this.dgv.CellClick += new DataGridViewCellEventHandler(this.dgv_CellClick);
            // 
            // colNo
            // 
            dataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle3.BackColor = SystemColors.Control;
            dataGridViewCellStyle3.ForeColor = Color.Black;
            dataGridViewCellStyle3.SelectionBackColor = SystemColors.Control;
            dataGridViewCellStyle3.SelectionForeColor = Color.Black;
            this.colNo.DefaultCellStyle = dataGridViewCellStyle3;
            this.colNo.HeaderText = "No";
            this.colNo.Name = "colNo";
            this.colNo.ReadOnly = true;
            this.colNo.Resizable = DataGridViewTriState.False;
            this.colNo.SortMode = DataGridViewColumnSortMode.NotSortable;
            this.colNo.Width = 20;
            // 
            // colInName
            // 
            this.colInName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle4.BackColor = SystemColors.Control;
            dataGridViewCellStyle4.ForeColor = Color.Black;
            dataGridViewCellStyle4.SelectionBackColor = SystemColors.Control;
            dataGridViewCellStyle4.SelectionForeColor = Color.Black;
            this.colInName.DefaultCellStyle = dataGridViewCellStyle4;
            this.colInName.HeaderText = "InName";
            this.colInName.Name = "colInName";
            this.colInName.ReadOnly = true;
            this.colInName.Resizable = DataGridViewTriState.False;
            this.colInName.SortMode = DataGridViewColumnSortMode.NotSortable;
            // 
            // ColInValue
            // 
            dataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle5.BackColor = Color.White;
            dataGridViewCellStyle5.ForeColor = Color.Black;
            dataGridViewCellStyle5.SelectionBackColor = Color.White;
            dataGridViewCellStyle5.SelectionForeColor = Color.Black;
            this.ColInValue.DefaultCellStyle = dataGridViewCellStyle5;
            this.ColInValue.HeaderText = "InValue";
            this.ColInValue.Name = "ColInValue";
            this.ColInValue.ReadOnly = true;
            this.ColInValue.Resizable = DataGridViewTriState.False;
            this.ColInValue.SortMode = DataGridViewColumnSortMode.NotSortable;
            this.ColInValue.Width = 60;
            // 
            // colInStart
            // 
            dataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle6.BackColor = Color.White;
            dataGridViewCellStyle6.ForeColor = Color.Black;
            dataGridViewCellStyle6.SelectionBackColor = Color.White;
            dataGridViewCellStyle6.SelectionForeColor = Color.Black;
            this.colInStart.DefaultCellStyle = dataGridViewCellStyle6;
            this.colInStart.FlatStyle = FlatStyle.Flat;
            this.colInStart.HeaderText = "InStart";
            this.colInStart.Name = "colInStart";
            this.colInStart.Resizable = DataGridViewTriState.False;
            this.colInStart.Text = ">";
            this.colInStart.Width = 18;
            // 
            // ColInConfig
            // 
            dataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle7.BackColor = Color.White;
            dataGridViewCellStyle7.ForeColor = Color.Black;
            dataGridViewCellStyle7.SelectionBackColor = Color.White;
            dataGridViewCellStyle7.SelectionForeColor = Color.Black;
            this.ColInConfig.DefaultCellStyle = dataGridViewCellStyle7;
            this.ColInConfig.FlatStyle = FlatStyle.Flat;
            this.ColInConfig.HeaderText = "InConfig";
            this.ColInConfig.Name = "ColInConfig";
            this.ColInConfig.Resizable = DataGridViewTriState.False;
            this.ColInConfig.Text = "V";
            this.ColInConfig.Width = 18;
            // 
            // tmrDraw
            // 
            this.tmrDraw.Tick += new EventHandler(this.tmrDraw_Tick);
            // 
            // AioDebugForm
            // 
            this.AutoScaleDimensions = new SizeF(6F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(231, 277);
            this.ControlBox = true;
            this.Controls.Add(this.dgv);
            this.FormBorderStyle = FormBorderStyle.Sizable;
            this.MinimizeBox = true;
            this.Name = "AioDebugForm";
            this.ShowIcon = false;
            this.ShowInTaskbar = true;
            this.StartPosition = FormStartPosition.Manual;
            this.Text = "Aio";
            this.TopMost = true;
            this.FormClosed += new FormClosedEventHandler(this.AioDebugForm_FormClosed);
            this.Load += new EventHandler(this.AioDebugForm_Load);
            this.Shown += new EventHandler(this.AioDebugForm_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
