namespace EvlaTix.KMV.Forms
{
    partial class LoginAggregateForm
    {
        /// <summary>What the statistics group the logins by</summary>
        public enum SummaryUnit { CompanyName, Place, Department, Group, Division, PcUser }

        /// <summary>What the statistics count: the logins, or the minutes logged in</summary>
        public enum SummaryTarget { LoginCount, LoginMinutes }

        // No designer file is in the tree: a plain layout of the controls the form's code uses. Left: the period,
        // what is counted and how it is grouped, «Update»; top: «Excel»; right: the pie of the groups with their
        // grid beside it, the days' bars below. The Excel grid (dgvExcelData) is not shown.
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.caption1 = new Ralvero.Common.UI.Caption { Dock = System.Windows.Forms.DockStyle.Top, Name = "caption1" };
            this.pnlDate = new System.Windows.Forms.Panel { Dock = System.Windows.Forms.DockStyle.Top, Height = 56, Name = "pnlDate" };
            this.dtpBeginDate = new System.Windows.Forms.DateTimePicker { Dock = System.Windows.Forms.DockStyle.Top, Format = System.Windows.Forms.DateTimePickerFormat.Short, Name = "dtpBeginDate" };
            this.dtpEndDate = new System.Windows.Forms.DateTimePicker { Dock = System.Windows.Forms.DockStyle.Top, Format = System.Windows.Forms.DateTimePickerFormat.Short, Name = "dtpEndDate" };
            this.capItem = new Ralvero.Common.UI.Caption { Dock = System.Windows.Forms.DockStyle.Top, Name = "capItem" };
            this.cboItem = new System.Windows.Forms.ComboBox { Dock = System.Windows.Forms.DockStyle.Top, DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, Name = "cboItem" };
            this.capUnit = new Ralvero.Common.UI.Caption { Dock = System.Windows.Forms.DockStyle.Top, Name = "capUnit" };
            this.cboUnit = new System.Windows.Forms.ComboBox { Dock = System.Windows.Forms.DockStyle.Top, DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, Name = "cboUnit" };
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton { Dock = System.Windows.Forms.DockStyle.Top, Height = 40, Name = "btnUpdate" };
            this.btnExcel = new EvlaTix.KMLib.Controls.KmButton { Dock = System.Windows.Forms.DockStyle.Left, Width = 120, Name = "btnExcel" };
            this.splitContainer1 = new EvlaTix.KMLib.Controls.KmSplitContainer { Dock = System.Windows.Forms.DockStyle.Fill, Orientation = System.Windows.Forms.Orientation.Horizontal, Name = "splitContainer1" };
            this.pnlPie = new System.Windows.Forms.Panel { Dock = System.Windows.Forms.DockStyle.Left, Width = 400, Name = "pnlPie" };
            this.tChartEx1 = new Ralvero.Common.UI.TChartEx { Dock = System.Windows.Forms.DockStyle.Fill, Name = "tChartEx1" };
            this.pie1 = new Steema.TeeChart.Styles.Pie();
            this.dgvDisplayData = new EvlaTix.KMLib.Controls.KmDataGridView { Dock = System.Windows.Forms.DockStyle.Fill, Name = "dgvDisplayData", AllowUserToAddRows = false, ReadOnly = true };
            this.dgvExcelData = new EvlaTix.KMLib.Controls.KmDataGridView { Visible = false, Name = "dgvExcelData", AllowUserToAddRows = false };
            this.graph = new Ralvero.Common.UI.TChartEx { Dock = System.Windows.Forms.DockStyle.Fill, Name = "graph" };
            this.SuspendLayout();
            this.pnlDate.Controls.Add(this.dtpEndDate);
            this.pnlDate.Controls.Add(this.dtpBeginDate);
            foreach (var ctl in new System.Windows.Forms.Control[] { this.btnUpdate, this.cboUnit, this.capUnit, this.cboItem, this.capItem, this.pnlDate, this.caption1 })
                this.pnlConfig.Controls.Add(ctl);
            this.pnlTool.Controls.Add(this.btnExcel);
            this.tChartEx1.Series.Add(this.pie1);
            this.pnlPie.Controls.Add(this.tChartEx1);
            this.splitContainer1.Panel1.Controls.Add(this.dgvDisplayData);
            this.splitContainer1.Panel1.Controls.Add(this.pnlPie);
            this.splitContainer1.Panel1.Controls.Add(this.dgvExcelData);
            this.splitContainer1.Panel2.Controls.Add(this.graph);
            this.pnlMain.Controls.Add(this.splitContainer1);
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            this.dtpBeginDate.ValueChanged += new System.EventHandler(this.ctrl_Change);
            this.dtpEndDate.ValueChanged += new System.EventHandler(this.ctrl_Change);
            this.cboItem.SelectedValueChanged += new System.EventHandler(this.cboItem_SelectedValueChanged);
            this.cboUnit.SelectedValueChanged += new System.EventHandler(this.cboUnit_SelectedValueChanged);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            this.btnExcel.Click += new System.EventHandler(this.buttonExcel_Click);
            this.tChartEx1.MouseLeave += new System.EventHandler(this.tChartEx1_MouseLeave);
            this.splitContainer1.SplitterMoved += new System.Windows.Forms.SplitterEventHandler(this.splitContainer1_SplitterMoved);
            this.Load += new System.EventHandler(this.LoginAggregate_Load);
            this.ClientSize = new System.Drawing.Size(1100, 700);
            this.Name = "LoginAggregateForm";
            this.ResumeLayout(false);
        }
    }
}
