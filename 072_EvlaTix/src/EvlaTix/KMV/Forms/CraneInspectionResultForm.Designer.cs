namespace EvlaTix.KMV.Forms
{
    partial class CraneInspectionResultForm
    {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CraneInspectionResultForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            this.pnlOkCancel = new System.Windows.Forms.Panel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmClass1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmClass2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSummary = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmJudgeMethod = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmJudge = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmDefect = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAction = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPerson = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmScheduledDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCompletedDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlOkCancel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlOkCancel
            // 
            this.pnlOkCancel.Controls.Add(this.btnOk);
            this.pnlOkCancel.Controls.Add(this.panel1);
            this.pnlOkCancel.Controls.Add(this.btnCancel);
            this.pnlOkCancel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlOkCancel.Location = new System.Drawing.Point(3, 572);
            this.pnlOkCancel.Margin = new System.Windows.Forms.Padding(4);
            this.pnlOkCancel.Name = "pnlOkCancel";
            this.pnlOkCancel.Size = new System.Drawing.Size(1350, 40);
            this.pnlOkCancel.TabIndex = 3;
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Location = new System.Drawing.Point(1047, 0);
            this.btnOk.Margin = new System.Windows.Forms.Padding(4);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(150, 40);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 0;
            this.btnOk.Text = "||保存||";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel1.Location = new System.Drawing.Point(1197, 0);
            this.panel1.Margin = new System.Windows.Forms.Padding(4);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(3, 40);
            this.panel1.TabIndex = 2;
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Location = new System.Drawing.Point(1200, 0);
            this.btnCancel.Margin = new System.Windows.Forms.Padding(4);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(150, 40);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = System.Drawing.Color.Transparent;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(3, 569);
            this.panelEx1.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(1350, 3);
            this.panelEx1.TabIndex = 4;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmClass1,
            this.clmClass2,
            this.clmSummary,
            this.clmJudgeMethod,
            this.clmJudge,
            this.clmDefect,
            this.clmAction,
            this.clmPerson,
            this.clmScheduledDate,
            this.clmCompletedDate});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(3, 3);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Unknown;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgv.RowTemplate.Height = 21;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(1350, 566);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 5;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = global::EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Resource;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.KeyDown += new System.Windows.Forms.KeyEventHandler(this.dgv_KeyDown);
            // 
            // clmClass1
            // 
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            this.clmClass1.DefaultCellStyle = dataGridViewCellStyle1;
            this.clmClass1.HeaderText = "Class1";
            this.clmClass1.Name = "clmClass1";
            this.clmClass1.ReadOnly = true;
            this.clmClass1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmClass1.Width = 57;
            // 
            // clmClass2
            // 
            this.clmClass2.HeaderText = "Class2";
            this.clmClass2.Name = "clmClass2";
            this.clmClass2.ReadOnly = true;
            this.clmClass2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmClass2.Width = 57;
            // 
            // clmSummary
            // 
            this.clmSummary.HeaderText = "Summary";
            this.clmSummary.Name = "clmSummary";
            this.clmSummary.ReadOnly = true;
            this.clmSummary.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmSummary.Width = 77;
            // 
            // clmJudgeMethod
            // 
            this.clmJudgeMethod.HeaderText = "JudgeMethod";
            this.clmJudgeMethod.Name = "clmJudgeMethod";
            this.clmJudgeMethod.ReadOnly = true;
            this.clmJudgeMethod.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmJudgeMethod.Width = 103;
            // 
            // clmJudge
            // 
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmJudge.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmJudge.HeaderText = "Judge";
            this.clmJudge.Name = "clmJudge";
            this.clmJudge.ReadOnly = true;
            this.clmJudge.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmJudge.Width = 53;
            // 
            // clmDefect
            // 
            this.clmDefect.HeaderText = "Defect";
            this.clmDefect.MinimumWidth = 200;
            this.clmDefect.Name = "clmDefect";
            this.clmDefect.ReadOnly = true;
            this.clmDefect.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmDefect.Width = 200;
            // 
            // clmAction
            // 
            this.clmAction.HeaderText = "Action";
            this.clmAction.MinimumWidth = 200;
            this.clmAction.Name = "clmAction";
            this.clmAction.ReadOnly = true;
            this.clmAction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmAction.Width = 200;
            // 
            // clmPerson
            // 
            this.clmPerson.HeaderText = "Person";
            this.clmPerson.MinimumWidth = 80;
            this.clmPerson.Name = "clmPerson";
            this.clmPerson.ReadOnly = true;
            this.clmPerson.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmPerson.Width = 80;
            // 
            // clmScheduledDate
            // 
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmScheduledDate.DefaultCellStyle = dataGridViewCellStyle3;
            this.clmScheduledDate.HeaderText = "ScheduledDate";
            this.clmScheduledDate.MinimumWidth = 120;
            this.clmScheduledDate.Name = "clmScheduledDate";
            this.clmScheduledDate.ReadOnly = true;
            this.clmScheduledDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmScheduledDate.Width = 120;
            // 
            // clmCompletedDate
            // 
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmCompletedDate.DefaultCellStyle = dataGridViewCellStyle4;
            this.clmCompletedDate.HeaderText = "CompletedDate";
            this.clmCompletedDate.MinimumWidth = 120;
            this.clmCompletedDate.Name = "clmCompletedDate";
            this.clmCompletedDate.ReadOnly = true;
            this.clmCompletedDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCompletedDate.Width = 120;
            // 
            // CraneInspectionResultForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1356, 615);
            this.ControlBox = false;
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.panelEx1);
            this.Controls.Add(this.pnlOkCancel);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "CraneInspectionResultForm";
            this.Padding = new System.Windows.Forms.Padding(3);
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "||点検結果詳細||";
            this.Load += new System.EventHandler(this.CraneInspectionResultForm_Load);
            this.pnlOkCancel.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlOkCancel;
        private EvlaTix.KMLib.Controls.KmButton btnOk;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmClass1;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmClass2;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSummary;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmJudgeMethod;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmJudge;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDefect;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAction;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPerson;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmScheduledDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCompletedDate;
    }
}
