namespace EvlaTix.McMaintenanceDashboardPlugin.Ctrls
{
    partial class DashBoardGraphTableViewCtrl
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

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.tlpGraphs = new System.Windows.Forms.TableLayoutPanel();
            this.SuspendLayout();
            // 
            // tlpGraphs
            // 
            this.tlpGraphs.ColumnCount = 3;
            this.tlpGraphs.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tlpGraphs.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tlpGraphs.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tlpGraphs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpGraphs.Location = new System.Drawing.Point(0, 0);
            this.tlpGraphs.Name = "tlpGraphs";
            this.tlpGraphs.RowCount = 1;
            this.tlpGraphs.Size = new System.Drawing.Size(974, 643);
            this.tlpGraphs.TabIndex = 0;
            // 
            // DashBoardGraphTableViewCtrl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.Controls.Add(this.tlpGraphs);
            this.Name = "DashBoardGraphTableViewCtrl";
            this.Size = new System.Drawing.Size(974, 643);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tlpGraphs;
    }
}
