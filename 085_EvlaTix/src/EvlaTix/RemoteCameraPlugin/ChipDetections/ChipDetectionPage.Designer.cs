namespace EvlaTix.RemoteCameraPlugin.ChipDetections {

	partial class ChipDetectionPage {

		/// <summary> 
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;


		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) { components.Dispose(); }
			base.Dispose(disposing);
		}

		#region コンポーネント デザイナで生成されたコード

		/// <summary> 
		/// デザイナ サポートに必要なメソッドです。
		/// このメソッドの内容をコード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent() {
			this.components = new System.ComponentModel.Container();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.lblDetail = new System.Windows.Forms.Label();
			this.imageView = new Ralvero.Common.UI.ImageView();
			this.panel1 = new System.Windows.Forms.Panel();
			this.MeshThresholdPerTrackBar = new Ralvero.Common.UI.MultiTrackBar();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.lblMeshThresholdPer = new System.Windows.Forms.Label();
			this.label8 = new System.Windows.Forms.Label();
			this.panel4 = new System.Windows.Forms.Panel();
			this.ChipThresholdPerTrackBar = new Ralvero.Common.UI.MultiTrackBar();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.lblChipThresholdPer = new System.Windows.Forms.Label();
			this.label6 = new System.Windows.Forms.Label();
			this.panel3 = new System.Windows.Forms.Panel();
			this.DivisionTrackBar = new Ralvero.Common.UI.MultiTrackBar();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.lblDivision = new System.Windows.Forms.Label();
			this.label4 = new System.Windows.Forms.Label();
			this.panel2 = new System.Windows.Forms.Panel();
			this.EdgeThresholdTrackBar = new Ralvero.Common.UI.MultiTrackBar();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.lblEdgeThreshold = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.cboImage = new System.Windows.Forms.ComboBox();
			this.lblNgCount = new System.Windows.Forms.Label();
			this.pnlMain.SuspendLayout();
			this.panel1.SuspendLayout();
			this.linerPanel5.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.imageView);
			this.pnlMain.Controls.Add(this.lblNgCount);
			this.pnlMain.Controls.Add(this.linerPanel1);
			this.pnlMain.Controls.Add(this.flowLayoutPanel1);
			this.pnlMain.Controls.Add(this.panel1);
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
			this.lblDetail.Text = "||画像処理設定を行ってください。||";
			this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// imageView
			// 
			this.imageView.BackColor = System.Drawing.Color.Black;
			this.imageView.Dock = System.Windows.Forms.DockStyle.Fill;
			this.imageView.FormatMessage = "";
			this.imageView.Image = null;
			this.imageView.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default;
			this.imageView.Location = new System.Drawing.Point(310, 84);
			this.imageView.MessageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.imageView.MessageControlMaxHeight = 18;
			this.imageView.MessageControlMaxWidth = 200;
			this.imageView.Name = "imageView";
			this.imageView.Size = new System.Drawing.Size(990, 686);
			this.imageView.TabIndex = 6;
			this.imageView.UiZoomRatio = 1D;
			this.imageView.WheelZoomEnabled = true;
			this.imageView.WheelZoomEnabledOnlyActive = false;
			this.imageView.ZoomControlMaxHeight = 18;
			this.imageView.ZoomControlMaxWidth = 200;
			this.imageView.ZoomMax = 400;
			this.imageView.ZoomMin = 20;
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.MeshThresholdPerTrackBar);
			this.panel1.Controls.Add(this.linerPanel5);
			this.panel1.Controls.Add(this.panel4);
			this.panel1.Controls.Add(this.ChipThresholdPerTrackBar);
			this.panel1.Controls.Add(this.linerPanel4);
			this.panel1.Controls.Add(this.panel3);
			this.panel1.Controls.Add(this.DivisionTrackBar);
			this.panel1.Controls.Add(this.linerPanel3);
			this.panel1.Controls.Add(this.panel2);
			this.panel1.Controls.Add(this.EdgeThresholdTrackBar);
			this.panel1.Controls.Add(this.linerPanel2);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel1.Location = new System.Drawing.Point(0, 50);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(300, 750);
			this.panel1.TabIndex = 7;
			// 
			// MeshThresholdPerTrackBar
			// 
			this.MeshThresholdPerTrackBar.Dock = System.Windows.Forms.DockStyle.Top;
			this.MeshThresholdPerTrackBar.ItemCount = 1;
			this.MeshThresholdPerTrackBar.Location = new System.Drawing.Point(0, 236);
			this.MeshThresholdPerTrackBar.Maximum = 100D;
			this.MeshThresholdPerTrackBar.Minimum = 0D;
			this.MeshThresholdPerTrackBar.Name = "MeshThresholdPerTrackBar";
			this.MeshThresholdPerTrackBar.Size = new System.Drawing.Size(300, 30);
			this.MeshThresholdPerTrackBar.Step = 1D;
			this.MeshThresholdPerTrackBar.TabIndex = 19;
			this.MeshThresholdPerTrackBar.Scroll += new System.EventHandler<Ralvero.Common.UI.TrackBarScrollEventArgs>(this.TrackBar_Scroll);
			// 
			// linerPanel5
			// 
			this.linerPanel5.Controls.Add(this.lblMeshThresholdPer);
			this.linerPanel5.Controls.Add(this.label8);
			this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel5.Header.FontSize = 0F;
			this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel5.Header.Text = "";
			this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.Header.Visible = false;
			this.linerPanel5.Header.Width = 150;
			this.linerPanel5.Location = new System.Drawing.Point(0, 210);
			this.linerPanel5.Name = "linerPanel5";
			this.linerPanel5.Size = new System.Drawing.Size(300, 26);
			this.linerPanel5.TabIndex = 18;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			// 
			// lblMeshThresholdPer
			// 
			this.lblMeshThresholdPer.AutoSize = true;
			this.linerPanel5.SetHorizontalDock(this.lblMeshThresholdPer, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblMeshThresholdPer.Location = new System.Drawing.Point(269, 5);
			this.lblMeshThresholdPer.Name = "lblMeshThresholdPer";
			this.lblMeshThresholdPer.Size = new System.Drawing.Size(31, 16);
			this.lblMeshThresholdPer.TabIndex = 1;
			this.lblMeshThresholdPer.Text = "***";
			this.linerPanel5.SetVerticalDock(this.lblMeshThresholdPer, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// label8
			// 
			this.label8.AutoSize = true;
			this.label8.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel5.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label8.Location = new System.Drawing.Point(0, 7);
			this.label8.Name = "label8";
			this.label8.Size = new System.Drawing.Size(147, 13);
			this.label8.TabIndex = 0;
			this.label8.Text = "||検知メッシュ数の閾値[%]||";
			this.linerPanel5.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// panel4
			// 
			this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel4.Location = new System.Drawing.Point(0, 196);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(300, 14);
			this.panel4.TabIndex = 17;
			// 
			// ChipThresholdPerTrackBar
			// 
			this.ChipThresholdPerTrackBar.Dock = System.Windows.Forms.DockStyle.Top;
			this.ChipThresholdPerTrackBar.ItemCount = 1;
			this.ChipThresholdPerTrackBar.Location = new System.Drawing.Point(0, 166);
			this.ChipThresholdPerTrackBar.Maximum = 100D;
			this.ChipThresholdPerTrackBar.Minimum = 0D;
			this.ChipThresholdPerTrackBar.Name = "ChipThresholdPerTrackBar";
			this.ChipThresholdPerTrackBar.Size = new System.Drawing.Size(300, 30);
			this.ChipThresholdPerTrackBar.Step = 1D;
			this.ChipThresholdPerTrackBar.TabIndex = 16;
			this.ChipThresholdPerTrackBar.Scroll += new System.EventHandler<Ralvero.Common.UI.TrackBarScrollEventArgs>(this.TrackBar_Scroll);
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.lblChipThresholdPer);
			this.linerPanel4.Controls.Add(this.label6);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(0, 140);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(300, 26);
			this.linerPanel4.TabIndex = 15;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// lblChipThresholdPer
			// 
			this.lblChipThresholdPer.AutoSize = true;
			this.linerPanel4.SetHorizontalDock(this.lblChipThresholdPer, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblChipThresholdPer.Location = new System.Drawing.Point(269, 5);
			this.lblChipThresholdPer.Name = "lblChipThresholdPer";
			this.lblChipThresholdPer.Size = new System.Drawing.Size(31, 16);
			this.lblChipThresholdPer.TabIndex = 1;
			this.lblChipThresholdPer.Text = "***";
			this.linerPanel4.SetVerticalDock(this.lblChipThresholdPer, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// label6
			// 
			this.label6.AutoSize = true;
			this.label6.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel4.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label6.Location = new System.Drawing.Point(0, 7);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(123, 13);
			this.label6.TabIndex = 0;
			this.label6.Text = "||切屑検知の閾値[%]||";
			this.linerPanel4.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// panel3
			// 
			this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel3.Location = new System.Drawing.Point(0, 126);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(300, 14);
			this.panel3.TabIndex = 14;
			// 
			// DivisionTrackBar
			// 
			this.DivisionTrackBar.Dock = System.Windows.Forms.DockStyle.Top;
			this.DivisionTrackBar.ItemCount = 1;
			this.DivisionTrackBar.Location = new System.Drawing.Point(0, 96);
			this.DivisionTrackBar.Maximum = 100D;
			this.DivisionTrackBar.Minimum = 0D;
			this.DivisionTrackBar.Name = "DivisionTrackBar";
			this.DivisionTrackBar.Size = new System.Drawing.Size(300, 30);
			this.DivisionTrackBar.Step = 1D;
			this.DivisionTrackBar.TabIndex = 13;
			this.DivisionTrackBar.Scroll += new System.EventHandler<Ralvero.Common.UI.TrackBarScrollEventArgs>(this.TrackBar_Scroll);
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.lblDivision);
			this.linerPanel3.Controls.Add(this.label4);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 70);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(300, 26);
			this.linerPanel3.TabIndex = 12;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// lblDivision
			// 
			this.lblDivision.AutoSize = true;
			this.linerPanel3.SetHorizontalDock(this.lblDivision, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblDivision.Location = new System.Drawing.Point(269, 5);
			this.lblDivision.Name = "lblDivision";
			this.lblDivision.Size = new System.Drawing.Size(31, 16);
			this.lblDivision.TabIndex = 1;
			this.lblDivision.Text = "***";
			this.linerPanel3.SetVerticalDock(this.lblDivision, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// label4
			// 
			this.label4.AutoSize = true;
			this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel3.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label4.Location = new System.Drawing.Point(0, 7);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(106, 13);
			this.label4.TabIndex = 0;
			this.label4.Text = "||メッシュの分割数||";
			this.linerPanel3.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// panel2
			// 
			this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel2.Location = new System.Drawing.Point(0, 56);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(300, 14);
			this.panel2.TabIndex = 11;
			// 
			// EdgeThresholdTrackBar
			// 
			this.EdgeThresholdTrackBar.Dock = System.Windows.Forms.DockStyle.Top;
			this.EdgeThresholdTrackBar.ItemCount = 2;
			this.EdgeThresholdTrackBar.Location = new System.Drawing.Point(0, 26);
			this.EdgeThresholdTrackBar.Maximum = 100D;
			this.EdgeThresholdTrackBar.Minimum = 0D;
			this.EdgeThresholdTrackBar.Name = "EdgeThresholdTrackBar";
			this.EdgeThresholdTrackBar.Size = new System.Drawing.Size(300, 30);
			this.EdgeThresholdTrackBar.Step = 1D;
			this.EdgeThresholdTrackBar.TabIndex = 10;
			this.EdgeThresholdTrackBar.Scroll += new System.EventHandler<Ralvero.Common.UI.TrackBarScrollEventArgs>(this.TrackBar_Scroll);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.lblEdgeThreshold);
			this.linerPanel2.Controls.Add(this.label1);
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
			this.linerPanel2.Size = new System.Drawing.Size(300, 26);
			this.linerPanel2.TabIndex = 9;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// lblEdgeThreshold
			// 
			this.lblEdgeThreshold.AutoSize = true;
			this.linerPanel2.SetHorizontalDock(this.lblEdgeThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblEdgeThreshold.Location = new System.Drawing.Point(269, 5);
			this.lblEdgeThreshold.Name = "lblEdgeThreshold";
			this.lblEdgeThreshold.Size = new System.Drawing.Size(31, 16);
			this.lblEdgeThreshold.TabIndex = 1;
			this.lblEdgeThreshold.Text = "***";
			this.linerPanel2.SetVerticalDock(this.lblEdgeThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label1.Location = new System.Drawing.Point(0, 7);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(111, 13);
			this.label1.TabIndex = 0;
			this.label1.Text = "||エッジ検出の閾値||";
			this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// flowLayoutPanel1
			// 
			this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Left;
			this.flowLayoutPanel1.Location = new System.Drawing.Point(300, 50);
			this.flowLayoutPanel1.Name = "flowLayoutPanel1";
			this.flowLayoutPanel1.Size = new System.Drawing.Size(10, 750);
			this.flowLayoutPanel1.TabIndex = 0;
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.cboImage);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(310, 50);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(990, 34);
			this.linerPanel1.TabIndex = 8;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// cboImage
			// 
			this.cboImage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboImage.FormattingEnabled = true;
			this.linerPanel1.SetHorizontalDock(this.cboImage, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboImage.Location = new System.Drawing.Point(0, 5);
			this.cboImage.Name = "cboImage";
			this.cboImage.Size = new System.Drawing.Size(300, 24);
			this.cboImage.TabIndex = 0;
			this.linerPanel1.SetVerticalDock(this.cboImage, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.cboImage.SelectedIndexChanged += new System.EventHandler(this.ctrl_Changed);
			// 
			// lblNgCount
			// 
			this.lblNgCount.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.lblNgCount.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblNgCount.Location = new System.Drawing.Point(310, 770);
			this.lblNgCount.Name = "lblNgCount";
			this.lblNgCount.Size = new System.Drawing.Size(990, 30);
			this.lblNgCount.TabIndex = 9;
			this.lblNgCount.Text = "***";
			this.lblNgCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// ChipDetectionPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "ChipDetectionPage";
			this.Size = new System.Drawing.Size(1400, 800);
			this.Load += new System.EventHandler(this.TargetSelectPage_Load);
			this.pnlMain.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.linerPanel5.ResumeLayout(false);
			this.linerPanel5.PerformLayout();
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel4.PerformLayout();
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel3.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel2.PerformLayout();
			this.linerPanel1.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion

		private Ralvero.Common.UI.Editor editor;
		private System.Windows.Forms.Label lblDetail;
		private Ralvero.Common.UI.ImageView imageView;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private System.Windows.Forms.ComboBox cboImage;
		private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
		private System.Windows.Forms.Panel panel1;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private System.Windows.Forms.Label lblEdgeThreshold;
		private System.Windows.Forms.Label label1;
		private Ralvero.Common.UI.MultiTrackBar DivisionTrackBar;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private System.Windows.Forms.Label lblDivision;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Panel panel2;
		private Ralvero.Common.UI.MultiTrackBar EdgeThresholdTrackBar;
		private Ralvero.Common.UI.MultiTrackBar MeshThresholdPerTrackBar;
		private Ralvero.Common.UI.LinerPanel linerPanel5;
		private System.Windows.Forms.Label lblMeshThresholdPer;
		private System.Windows.Forms.Label label8;
		private System.Windows.Forms.Panel panel4;
		private Ralvero.Common.UI.MultiTrackBar ChipThresholdPerTrackBar;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private System.Windows.Forms.Label lblChipThresholdPer;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.Label lblNgCount;
	}
}
