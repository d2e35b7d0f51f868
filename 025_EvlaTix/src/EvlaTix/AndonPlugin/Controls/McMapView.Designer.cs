namespace EvlaTix.AndonPlugin.Controls {
    partial class McMapView {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            this.map = new EvlaTix.KMLib.Controls.McMapView();
            this.legend = new EvlaTix.KMLib.Controls.OperationTypeLegend();
            this.timrMapRecreate = new System.Windows.Forms.Timer(this.components);
            this.pnlMap = new System.Windows.Forms.Panel();
            this.pnlMap.SuspendLayout();
            this.SuspendLayout();
            // 
            // map
            // 
            this.map.Dock = System.Windows.Forms.DockStyle.Fill;
            this.map.Location = new System.Drawing.Point(0, 0);
            this.map.MapType = EvlaTix.KMLib.Controls.MapType.StandardMap;
            this.map.Name = "map";
            this.map.Size = new System.Drawing.Size(766, 517);
            this.map.TabIndex = 0;
            // 
            // legend
            // 
            this.legend.Dock = System.Windows.Forms.DockStyle.Top;
            this.legend.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.legend.IsPrgExecOnly = false;
            this.legend.Location = new System.Drawing.Point(0, 0);
            this.legend.MachineImageVisible = true;
            this.legend.MajorType = GalleVio.MachineMajorType.All;
            this.legend.Name = "legend";
            this.legend.Size = new System.Drawing.Size(766, 30);
            this.legend.TabIndex = 6;
            // 
            // timrMapRecreate
            // 
            this.timrMapRecreate.Tick += new System.EventHandler(this.timrMapRecreate_Tick);
            // 
            // pnlMap
            // 
            this.pnlMap.Controls.Add(this.map);
            this.pnlMap.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlMap.Location = new System.Drawing.Point(0, 30);
            this.pnlMap.Name = "pnlMap";
            this.pnlMap.Size = new System.Drawing.Size(766, 517);
            this.pnlMap.TabIndex = 7;
            // 
            // McMapView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlMap);
            this.Controls.Add(this.legend);
            this.Size = new System.Drawing.Size(766, 547);
            this.Load += new System.EventHandler(this.McMapView_Load);
            this.pnlMap.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private KMLib.Controls.McMapView map;
        private KMLib.Controls.OperationTypeLegend legend;
        private System.Windows.Forms.Timer timrMapRecreate;
        private System.Windows.Forms.Panel pnlMap;
    }
}
