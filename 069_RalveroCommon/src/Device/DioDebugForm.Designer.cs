namespace Ralvero.Common.Device
{
    partial class DioDebugForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle headerStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle defaultStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle noStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle outNameStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle outValueStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle inNameStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle inValueStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle inConfigStyle = new System.Windows.Forms.DataGridViewCellStyle();
            this.tmrDraw = new System.Windows.Forms.Timer(this.components);
            this.tmrInRefresh = new System.Windows.Forms.Timer(this.components);
            this.dgv = new Ralvero.Common.UI.DataGridViewEx();
            this.colNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOutName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOutValue = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colInName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colInValue = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colInConfig = new Ralvero.Common.UI.DataGridViewButtonExColumn();
            this.dataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // tmrDraw
            // 
            this.tmrDraw.Interval = 50;
            this.tmrDraw.Tick += new System.EventHandler(this.tmrDraw_Tick);
            // 
            // tmrInRefresh
            // 
            this.tmrInRefresh.Interval = 1;
            this.tmrInRefresh.Tick += new System.EventHandler(this.tmrInRefresh_Tick);
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BackgroundColor = System.Drawing.Color.White;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            headerStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            headerStyle.BackColor = System.Drawing.SystemColors.Control;
            headerStyle.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            headerStyle.ForeColor = System.Drawing.SystemColors.WindowText;
            headerStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            headerStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            headerStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.ColumnHeadersDefaultCellStyle = headerStyle;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.ColumnHeadersVisible = false;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colNo,
            this.colOutName,
            this.colOutValue,
            this.colInName,
            this.colInValue,
            this.colInConfig});
            defaultStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            defaultStyle.BackColor = System.Drawing.SystemColors.Window;
            defaultStyle.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            defaultStyle.ForeColor = System.Drawing.SystemColors.ControlText;
            defaultStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            defaultStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            defaultStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgv.DefaultCellStyle = defaultStyle;
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 0);
            this.dgv.Margin = new System.Windows.Forms.Padding(0);
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 17;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(220, 263);
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellClick);
            // 
            // colNo
            // 
            noStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            noStyle.BackColor = System.Drawing.SystemColors.Control;
            noStyle.ForeColor = System.Drawing.Color.Black;
            noStyle.SelectionBackColor = System.Drawing.SystemColors.Control;
            noStyle.SelectionForeColor = System.Drawing.Color.Black;
            this.colNo.DefaultCellStyle = noStyle;
            this.colNo.HeaderText = "No";
            this.colNo.Name = "colNo";
            this.colNo.ReadOnly = true;
            this.colNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colNo.Width = 20;
            // 
            // colOutName
            // 
            this.colOutName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            outNameStyle.BackColor = System.Drawing.SystemColors.Control;
            outNameStyle.ForeColor = System.Drawing.Color.Black;
            outNameStyle.SelectionBackColor = System.Drawing.SystemColors.Control;
            outNameStyle.SelectionForeColor = System.Drawing.Color.Black;
            this.colOutName.DefaultCellStyle = outNameStyle;
            this.colOutName.HeaderText = "OutName";
            this.colOutName.Name = "colOutName";
            this.colOutName.ReadOnly = true;
            this.colOutName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colOutName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colOutValue
            // 
            outValueStyle.BackColor = System.Drawing.SystemColors.Control;
            outValueStyle.ForeColor = System.Drawing.Color.Black;
            outValueStyle.SelectionBackColor = System.Drawing.SystemColors.Control;
            outValueStyle.SelectionForeColor = System.Drawing.Color.Black;
            this.colOutValue.DefaultCellStyle = outValueStyle;
            this.colOutValue.HeaderText = "OutValue";
            this.colOutValue.Name = "colOutValue";
            this.colOutValue.ReadOnly = true;
            this.colOutValue.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colOutValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colOutValue.Width = 20;
            // 
            // colInName
            // 
            this.colInName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            inNameStyle.BackColor = System.Drawing.SystemColors.Control;
            inNameStyle.ForeColor = System.Drawing.Color.Black;
            inNameStyle.SelectionBackColor = System.Drawing.SystemColors.Control;
            inNameStyle.SelectionForeColor = System.Drawing.Color.Black;
            this.colInName.DefaultCellStyle = inNameStyle;
            this.colInName.HeaderText = "InName";
            this.colInName.Name = "colInName";
            this.colInName.ReadOnly = true;
            this.colInName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colInName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colInValue
            // 
            inValueStyle.BackColor = System.Drawing.Color.White;
            inValueStyle.ForeColor = System.Drawing.Color.Black;
            inValueStyle.SelectionBackColor = System.Drawing.Color.White;
            inValueStyle.SelectionForeColor = System.Drawing.Color.Black;
            this.colInValue.DefaultCellStyle = inValueStyle;
            this.colInValue.HeaderText = "InValue";
            this.colInValue.Name = "colInValue";
            this.colInValue.ReadOnly = true;
            this.colInValue.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colInValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colInValue.Width = 20;
            // 
            // colInConfig
            // 
            inConfigStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            inConfigStyle.BackColor = System.Drawing.Color.White;
            inConfigStyle.ForeColor = System.Drawing.Color.Black;
            inConfigStyle.SelectionBackColor = System.Drawing.Color.White;
            inConfigStyle.SelectionForeColor = System.Drawing.Color.Black;
            this.colInConfig.DefaultCellStyle = inConfigStyle;
            this.colInConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.colInConfig.HeaderText = "InConfig";
            this.colInConfig.Name = "colInConfig";
            this.colInConfig.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colInConfig.Text = "V";
            this.colInConfig.Width = 18;
            // 
            // dataGridViewTextBoxColumn1
            // 
            this.dataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.dataGridViewTextBoxColumn1.HeaderText = "IN";
            this.dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1";
            this.dataGridViewTextBoxColumn1.ReadOnly = true;
            this.dataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // dataGridViewTextBoxColumn2
            // 
            this.dataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.dataGridViewTextBoxColumn2.HeaderText = "OUT";
            this.dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2";
            this.dataGridViewTextBoxColumn2.ReadOnly = true;
            this.dataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // DioDebugForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(220, 263);
            this.ControlBox = true;
            this.Controls.Add(this.dgv);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.MinimizeBox = true;
            this.Name = "DioDebugForm";
            this.ShowIcon = false;
            this.ShowInTaskbar = true;
            this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            this.Text = "Dio";
            this.TopMost = true;
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.DioDebugForm_FormClosed);
            this.Load += new System.EventHandler(this.DioDebugForm_Load);
            this.Shown += new System.EventHandler(this.DioDebugForm_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.DataGridViewEx dgv;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
        private System.Windows.Forms.Timer tmrDraw;
        private System.Windows.Forms.Timer tmrInRefresh;
        private System.Windows.Forms.DataGridViewTextBoxColumn colNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colOutName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colOutValue;
        private System.Windows.Forms.DataGridViewTextBoxColumn colInName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colInValue;
        private Ralvero.Common.UI.DataGridViewButtonExColumn colInConfig;
    }
}
