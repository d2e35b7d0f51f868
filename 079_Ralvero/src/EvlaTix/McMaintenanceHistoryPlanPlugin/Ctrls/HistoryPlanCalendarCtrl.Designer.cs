using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls
{
    partial class HistoryPlanCalendarCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HistoryPlanCalendarCtrl));
            DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new DataGridViewMouseOverCellStyle();
            DataGridViewSortOption dataGridViewSortOption1 = new DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnSelectYearMonth = new EvlaTix.KMLib.Controls.KmButton();
            this.btnMoveNextMonth = new EvlaTix.KMLib.Controls.KmButton();
            this.btnMovePreMonth = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.cbxMc = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.dgvHistoryPlanCalendar = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvHistoryPlanCalendar)).BeginInit();
            this.SuspendLayout();
            // 
            // linerPanel1
            // 
            this.linerPanel1.BackColor = System.Drawing.SystemColors.Control;
            this.linerPanel1.Controls.Add(this.btnSelectYearMonth);
            this.linerPanel1.Controls.Add(this.btnMoveNextMonth);
            this.linerPanel1.Controls.Add(this.btnMovePreMonth);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 36);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(2);
            this.linerPanel1.Size = new System.Drawing.Size(1175, 38);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnSelectYearMonth
            // 
            this.btnSelectYearMonth.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectYearMonth.BackgroundImage")));
            this.btnSelectYearMonth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectYearMonth.BackgroundSize = 0;
            this.btnSelectYearMonth.DisabledImage = null;
            this.btnSelectYearMonth.EnabledImage = null;
            this.btnSelectYearMonth.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectYearMonth.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSelectYearMonth.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnSelectYearMonth, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnSelectYearMonth.Image = global::EvlaTix.McMaintenanceHistoryPlanPlugin.Properties.Resources.ArrowBottom14B;
            this.btnSelectYearMonth.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnSelectYearMonth.Location = new System.Drawing.Point(515, 2);
            this.btnSelectYearMonth.Name = "btnSelectYearMonth";
            this.btnSelectYearMonth.Size = new System.Drawing.Size(145, 34);
            this.btnSelectYearMonth.Style = Ralvero.Common.UI.ButtonStyle.Text;
            this.btnSelectYearMonth.TabIndex = 5;
            this.btnSelectYearMonth.Text = "**********";
            this.btnSelectYearMonth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnSelectYearMonth.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnSelectYearMonth, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnSelectYearMonth.Click += new System.EventHandler(this.btnSelectYearMonth_Click);
            // 
            // btnMoveNextMonth
            // 
            this.btnMoveNextMonth.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnMoveNextMonth.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMoveNextMonth.BackgroundImage")));
            this.btnMoveNextMonth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMoveNextMonth.BackgroundSize = 0;
            this.btnMoveNextMonth.DisabledImage = null;
            this.btnMoveNextMonth.EnabledImage = null;
            this.btnMoveNextMonth.FillColor = System.Drawing.Color.Transparent;
            this.btnMoveNextMonth.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMoveNextMonth.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnMoveNextMonth, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnMoveNextMonth.Location = new System.Drawing.Point(1085, 2);
            this.btnMoveNextMonth.Name = "btnMoveNextMonth";
            this.btnMoveNextMonth.Size = new System.Drawing.Size(88, 34);
            this.btnMoveNextMonth.Style = Ralvero.Common.UI.ButtonStyle.Text;
            this.btnMoveNextMonth.TabIndex = 3;
            this.btnMoveNextMonth.Text = "||次月||";
            this.btnMoveNextMonth.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnMoveNextMonth, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnMoveNextMonth.Click += new System.EventHandler(this.btnMoveNextMonth_Click);
            // 
            // btnMovePreMonth
            // 
            this.btnMovePreMonth.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnMovePreMonth.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMovePreMonth.BackgroundImage")));
            this.btnMovePreMonth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMovePreMonth.BackgroundSize = 0;
            this.btnMovePreMonth.DisabledImage = null;
            this.btnMovePreMonth.EnabledImage = null;
            this.btnMovePreMonth.FillColor = System.Drawing.Color.Transparent;
            this.btnMovePreMonth.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMovePreMonth.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnMovePreMonth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMovePreMonth.Location = new System.Drawing.Point(2, 2);
            this.btnMovePreMonth.Name = "btnMovePreMonth";
            this.btnMovePreMonth.Size = new System.Drawing.Size(88, 34);
            this.btnMovePreMonth.Style = Ralvero.Common.UI.ButtonStyle.Text;
            this.btnMovePreMonth.TabIndex = 0;
            this.btnMovePreMonth.Text = "||前月||";
            this.btnMovePreMonth.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnMovePreMonth, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnMovePreMonth.Click += new System.EventHandler(this.btnMovePreMonth_Click);
            // 
            // linerPanel2
            // 
            this.linerPanel2.BackColor = System.Drawing.SystemColors.Control;
            this.linerPanel2.Controls.Add(this.cbxMc);
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(2);
            this.linerPanel2.Size = new System.Drawing.Size(1175, 36);
            this.linerPanel2.TabIndex = 4;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // cbxMc
            // 
            this.cbxMc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbxMc.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.cbxMc.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cbxMc.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cbxMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cbxMc.Location = new System.Drawing.Point(93, 7);
            this.cbxMc.Margin = new System.Windows.Forms.Padding(3, 0, 0, 3);
            this.cbxMc.Name = "cbxMc";
            this.cbxMc.Size = new System.Drawing.Size(502, 23);
            this.cbxMc.TabIndex = 7;
            this.linerPanel2.SetVerticalDock(this.cbxMc, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.cbxMc.SelectedValueChanged += new System.EventHandler(this.cbxMc_SelectedValueChanged);
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(5, 2);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(88, 32);
            this.label1.TabIndex = 9;
            this.label1.Text = "||表示設備||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(2, 2);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(3, 32);
            this.panel1.TabIndex = 8;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // dgvHistoryPlanCalendar
            // 
            this.dgvHistoryPlanCalendar.AllowUserToAddRows = false;
            this.dgvHistoryPlanCalendar.AllowUserToDeleteRows = false;
            this.dgvHistoryPlanCalendar.AllowUserToResizeColumns = false;
            this.dgvHistoryPlanCalendar.AllowUserToResizeRows = false;
            this.dgvHistoryPlanCalendar.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvHistoryPlanCalendar.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvHistoryPlanCalendar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvHistoryPlanCalendar.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvHistoryPlanCalendar.DoubleBuffered = true;
            this.dgvHistoryPlanCalendar.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvHistoryPlanCalendar.HideSelection = false;
            this.dgvHistoryPlanCalendar.Location = new System.Drawing.Point(0, 74);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.All;
            this.dgvHistoryPlanCalendar.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvHistoryPlanCalendar.MultiSelect = false;
            this.dgvHistoryPlanCalendar.Name = "dgvHistoryPlanCalendar";
            this.dgvHistoryPlanCalendar.ReadOnly = true;
            this.dgvHistoryPlanCalendar.ReadOnlyCellSkip = false;
            this.dgvHistoryPlanCalendar.RowHeadersVisible = false;
            this.dgvHistoryPlanCalendar.RowTemplate.Height = 25;
            this.dgvHistoryPlanCalendar.Size = new System.Drawing.Size(1175, 226);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvHistoryPlanCalendar.SortOption = dataGridViewSortOption1;
            this.dgvHistoryPlanCalendar.TabIndex = 1;
            this.dgvHistoryPlanCalendar.UseEditMenu = false;
            this.dgvHistoryPlanCalendar.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.TypeB;
            this.dgvHistoryPlanCalendar.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvHistoryPlanCalendar_CellDoubleClick);
            this.dgvHistoryPlanCalendar.SelectionChanged += new System.EventHandler(this.dgvHistoryPlanCalendar_SelectionChanged);
            // 
            // HistoryPlanCalendarCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgvHistoryPlanCalendar);
            this.Controls.Add(this.linerPanel1);
            this.Controls.Add(this.linerPanel2);
            this.Name = "HistoryPlanCalendarCtrl";
            this.Size = new System.Drawing.Size(1175, 300);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvHistoryPlanCalendar)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private KmDataGridView dgvHistoryPlanCalendar;

        private KmButton btnMovePreMonth;

        private KmButton btnMoveNextMonth;

        private Ralvero.Common.UI.LinerPanel linerPanel2;

        private System.Windows.Forms.ComboBox cbxMc;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel1;
        private KmButton btnSelectYearMonth;
    }
}
