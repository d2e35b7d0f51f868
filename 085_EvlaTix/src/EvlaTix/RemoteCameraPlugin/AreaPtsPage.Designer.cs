namespace EvlaTix.RemoteCameraPlugin
{
    partial class AreaPtsPage
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AreaPtsPage));
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.lblDetail = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnClear = new EvlaTix.KMLib.Controls.KmButton();
            this.imageView = new Ralvero.Common.UI.ImageView();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            //
            // pnlMain
            //
            this.pnlMain.Controls.Add(this.imageView);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Controls.Add(this.lblDetail);
            this.pnlMain.Size = new System.Drawing.Size(1300, 800);
            this.pnlMain.TabIndex = 1;
            //
            // editor
            //
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            //
            // lblDetail
            //
            this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblDetail.Location = new System.Drawing.Point(0, 0);
            this.lblDetail.Name = "lblDetail";
            this.lblDetail.Size = new System.Drawing.Size(1300, 50);
            this.lblDetail.TabIndex = 4;
            this.lblDetail.Text = "||画像上をクリックし、摩耗部の範囲を選択してください。||";
            this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            //
            // linerPanel1
            //
            this.linerPanel1.Controls.Add(this.btnClear);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 760);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1300, 40);
            this.linerPanel1.TabIndex = 5;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            //
            // btnClear
            //
            this.btnClear.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClear.BackgroundImage")));
            this.btnClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClear.BackgroundSize = 0;
            this.btnClear.DisabledImage = null;
            this.btnClear.EnabledImage = null;
            this.btnClear.FillColor = System.Drawing.Color.Transparent;
            this.btnClear.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnClear, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnClear.Location = new System.Drawing.Point(1100, 5);
            this.btnClear.Name = "btnClear";
            this.btnClear.Size = new System.Drawing.Size(200, 30);
            this.btnClear.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnClear.TabIndex = 0;
            this.btnClear.Text = "||選択範囲クリア||";
            this.btnClear.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnClear, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            //
            // imageView
            //
            this.imageView.BackColor = System.Drawing.Color.Black;
            this.imageView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.imageView.FormatMessage = "";
            this.imageView.Image = null;
            this.imageView.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default;
            this.imageView.Location = new System.Drawing.Point(0, 50);
            this.imageView.MessageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.imageView.MessageControlMaxHeight = 18;
            this.imageView.MessageControlMaxWidth = 200;
            this.imageView.Name = "imageView";
            this.imageView.Size = new System.Drawing.Size(1300, 710);
            this.imageView.TabIndex = 6;
            this.imageView.UiZoomRatio = 1D;
            this.imageView.WheelZoomEnabled = true;
            this.imageView.WheelZoomEnabledOnlyActive = false;
            this.imageView.ZoomControlMaxHeight = 18;
            this.imageView.ZoomControlMaxWidth = 200;
            this.imageView.ZoomMax = 400;
            this.imageView.ZoomMin = 20;
            //
            // AreaPtsPage
            //
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "AreaPage";
            this.Size = new System.Drawing.Size(1400, 800);
            this.Load += new System.EventHandler(this.TargetSelectPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Label lblDetail;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.KmButton btnClear;
        private Ralvero.Common.UI.ImageView imageView;
    }
}
