namespace EvlaTix.Parts3DDatabase.Forms
{
	partial class UploadForm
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UploadForm));
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			devDept.Eyeshot.CancelToolBarButton cancelToolBarButton1 = new devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true);
			devDept.Eyeshot.ProgressBar progressBar1 = new devDept.Eyeshot.ProgressBar(devDept.Eyeshot.ProgressBar.styleType.Circular, 0, "Idle", System.Drawing.Color.Black, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1D, true, cancelToolBarButton1, false, 0.1D, true);
			devDept.Eyeshot.DisplayModeSettingsRendered displayModeSettingsRendered1 = new devDept.Eyeshot.DisplayModeSettingsRendered(false, devDept.Eyeshot.edgeColorMethodType.SingleColor, System.Drawing.Color.Black, 1F, 2F, devDept.Eyeshot.silhouettesDrawingType.LastFrame, false, devDept.Graphics.shadowType.Realistic, null, false, false, 0.3F, devDept.Graphics.realisticShadowQualityType.High);
			devDept.Eyeshot.DisplayModeSettingsShaded displayModeSettingsShaded1 = new devDept.Eyeshot.DisplayModeSettingsShaded(false, devDept.Eyeshot.edgeColorMethodType.SingleColor, System.Drawing.Color.Black, 2F, 2F, devDept.Eyeshot.silhouettesDrawingType.Never, false, devDept.Graphics.shadowType.Playback);
			devDept.Graphics.BackgroundSettings backgroundSettings1 = new devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.LinearGradient, System.Drawing.Color.FromArgb(255, 255, 255), System.Drawing.Color.DodgerBlue, System.Drawing.Color.FromArgb(255, 255, 255), 0.75D, null, devDept.Graphics.colorThemeType.Auto, 0.33D);
			devDept.Eyeshot.Camera camera1 = new devDept.Eyeshot.Camera(new devDept.Geometry.Point3D(0D, 0D, 50D), 600D, new devDept.Geometry.Quaternion(0.08682408883346517D, 0.15038373318043533D, 0.492403876506104D, 0.8528685319524434D), devDept.Graphics.projectionType.Perspective, 50D, 4.890001420489012D, false, 0.001D);
			devDept.Eyeshot.HomeToolBarButton homeToolBarButton1 = new devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.PushButton, true, true);
			devDept.Eyeshot.MagnifyingGlassToolBarButton magnifyingGlassToolBarButton1 = new devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true);
			devDept.Eyeshot.ZoomWindowToolBarButton zoomWindowToolBarButton1 = new devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true);
			devDept.Eyeshot.ZoomToolBarButton zoomToolBarButton1 = new devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, false, true);
			devDept.Eyeshot.PanToolBarButton panToolBarButton1 = new devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, false, true);
			devDept.Eyeshot.RotateToolBarButton rotateToolBarButton1 = new devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, false, true);
			devDept.Eyeshot.ZoomFitToolBarButton zoomFitToolBarButton1 = new devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.PushButton, true, true);
			devDept.Eyeshot.ToolBar toolBar1 = new devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.HorizontalTopCenter, true, new devDept.Eyeshot.ToolBarButton[] {
			homeToolBarButton1,
			magnifyingGlassToolBarButton1,
			zoomWindowToolBarButton1,
			zoomToolBarButton1,
			panToolBarButton1,
			rotateToolBarButton1,
			zoomFitToolBarButton1});
			devDept.Eyeshot.Grid grid1 = new devDept.Eyeshot.Grid(new devDept.Geometry.Point2D(-100D, -100D), new devDept.Geometry.Point2D(100D, 100D), 50D, new devDept.Geometry.Plane(new devDept.Geometry.Point3D(0D, 0D, -100D), new devDept.Geometry.Vector3D(0D, 0D, 1D)), System.Drawing.Color.FromArgb(63, 128, 128, 128), System.Drawing.Color.FromArgb(127, 90, 90, 90), System.Drawing.Color.FromArgb(127, 90, 90, 90), false, false, false, false, 10, 100, 10, System.Drawing.Color.FromArgb(127, 90, 90, 90), System.Drawing.Color.Transparent, true, System.Drawing.Color.Transparent);
			devDept.Eyeshot.Grid grid2 = new devDept.Eyeshot.Grid(new devDept.Geometry.Point2D(-100D, -100D), new devDept.Geometry.Point2D(100D, 100D), 50D, new devDept.Geometry.Plane(new devDept.Geometry.Point3D(-100D, 0D, 0D), new devDept.Geometry.Vector3D(-1D, 0D, 0D)), System.Drawing.Color.FromArgb(63, 128, 128, 128), System.Drawing.Color.FromArgb(127, 90, 90, 90), System.Drawing.Color.FromArgb(127, 90, 90, 90), false, false, false, false, 10, 100, 10, System.Drawing.Color.FromArgb(127, 90, 90, 90), System.Drawing.Color.Transparent, true, System.Drawing.Color.Transparent);
			devDept.Eyeshot.Grid grid3 = new devDept.Eyeshot.Grid(new devDept.Geometry.Point2D(-100D, -100D), new devDept.Geometry.Point2D(100D, 100D), 50D, new devDept.Geometry.Plane(new devDept.Geometry.Point3D(0D, 100D, 0D), new devDept.Geometry.Vector3D(0D, 1D, 0D)), System.Drawing.Color.FromArgb(63, 128, 128, 128), System.Drawing.Color.FromArgb(127, 90, 90, 90), System.Drawing.Color.FromArgb(127, 90, 90, 90), false, false, false, false, 10, 100, 10, System.Drawing.Color.FromArgb(127, 90, 90, 90), System.Drawing.Color.Transparent, true, System.Drawing.Color.Transparent);
			devDept.Eyeshot.RotateSettings rotateSettings1 = new devDept.Eyeshot.RotateSettings(new devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.Ctrl), 10D, true, 1D, devDept.Eyeshot.rotationType.Trackball, devDept.Eyeshot.rotationCenterType.CursorLocation, new devDept.Geometry.Point3D(0D, 0D, 0D), false);
			devDept.Eyeshot.ZoomSettings zoomSettings1 = new devDept.Eyeshot.ZoomSettings(new devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, true, devDept.Eyeshot.zoomStyleType.AtCursorLocation, false, 1D, System.Drawing.Color.Empty, devDept.Eyeshot.Camera.perspectiveFitType.Accurate, false, 10, true);
			devDept.Eyeshot.PanSettings panSettings1 = new devDept.Eyeshot.PanSettings(new devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Right, devDept.Eyeshot.modifierKeys.Ctrl), 25, true);
			devDept.Eyeshot.NavigationSettings navigationSettings1 = new devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, new devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), new devDept.Geometry.Point3D(-1000D, -1000D, -1000D), new devDept.Geometry.Point3D(1000D, 1000D, 1000D), 8D, 50D, 50D);
			devDept.Eyeshot.Viewport.SavedViewsManager savedViewsManager1 = new devDept.Eyeshot.Viewport.SavedViewsManager(8);
			devDept.Eyeshot.Viewport viewport1 = new devDept.Eyeshot.Viewport(new System.Drawing.Point(0, 0), new System.Drawing.Size(475, 489), backgroundSettings1, camera1, new devDept.Eyeshot.ToolBar[] {
			toolBar1}, devDept.Eyeshot.displayType.Rendered, true, false, false, false, new devDept.Eyeshot.Grid[] {
			grid1,
			grid2,
			grid3}, false, rotateSettings1, zoomSettings1, panSettings1, navigationSettings1, savedViewsManager1, devDept.Eyeshot.viewType.Trimetric);
			devDept.Eyeshot.CoordinateSystemIcon coordinateSystemIcon1 = new devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(80, 80, 80), System.Drawing.Color.FromArgb(80, 80, 80), System.Drawing.Color.OrangeRed, "Origin", "X", "Y", "Z", false, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37, true);
			devDept.Eyeshot.OriginSymbol originSymbol1 = new devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Ball, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "Origin", "X", "Y", "Z", false, null, false);
			devDept.Eyeshot.ViewCubeIcon viewCubeIcon1 = new devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, true, System.Drawing.Color.FromArgb(255, 20, 147), true, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", System.Drawing.Color.FromArgb(240, 77, 77, 77), System.Drawing.Color.FromArgb(240, 77, 77, 77), System.Drawing.Color.FromArgb(240, 77, 77, 77), System.Drawing.Color.FromArgb(240, 77, 77, 77), System.Drawing.Color.FromArgb(240, 77, 77, 77), System.Drawing.Color.FromArgb(240, 77, 77, 77), 'S', 'N', 'W', 'E', false, System.Drawing.Color.White, System.Drawing.Color.Black, 120, true, true, null, null, null, null, null, null, true);
			this.panel1 = new System.Windows.Forms.Panel();
			this.btnUpload = new EvlaTix.KMLib.Controls.KmButton();
			this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.txtParts3DFile = new System.Windows.Forms.TextBox();
			this.label1 = new System.Windows.Forms.Label();
			this.panel2 = new System.Windows.Forms.Panel();
			this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
			this.dgvPartsNum = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.clmPartsNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.panel3 = new System.Windows.Forms.Panel();
			this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
			this.lblMcName = new System.Windows.Forms.Label();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.btnProcessSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.caption3 = new Ralvero.Common.UI.Caption();
			this.panel4 = new System.Windows.Forms.Panel();
			this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
			this.lblProcessName = new System.Windows.Forms.Label();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.btnNoSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.cboPartsTag = new System.Windows.Forms.ComboBox();
			this.label2 = new System.Windows.Forms.Label();
			this.pnl3D = new System.Windows.Forms.Panel();
			this.vpl3D = new EvlaTix.KMLib.Controls.Km3DViewpointLayout();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.pnlMenu.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.panel2.SuspendLayout();
			this.linerPanel8.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvPartsNum)).BeginInit();
			this.linerPanel3.SuspendLayout();
			this.panel3.SuspendLayout();
			this.linerPanel6.SuspendLayout();
			this.linerPanel5.SuspendLayout();
			this.panel4.SuspendLayout();
			this.linerPanel7.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.pnl3D.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.vpl3D)).BeginInit();
			this.SuspendLayout();
			// 
			// pnlMenu
			// 
			this.pnlMenu.Controls.Add(this.btnUpload);
			this.pnlMenu.Controls.Add(this.panel1);
			this.pnlMenu.Controls.Add(this.btnClose);
			this.pnlMenu.Location = new System.Drawing.Point(0, 497);
			this.pnlMenu.Size = new System.Drawing.Size(931, 40);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.panel2);
			this.pnlMain.Size = new System.Drawing.Size(931, 489);
			// 
			// panel1
			// 
			this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
			this.panel1.Location = new System.Drawing.Point(824, 2);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(10, 36);
			this.panel1.TabIndex = 4;
			// 
			// btnUpload
			// 
			this.btnUpload.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUpload.BackgroundImage")));
			this.btnUpload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnUpload.BackgroundSize = 0;
			this.btnUpload.DisabledImage = null;
			this.btnUpload.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnUpload.EnabledImage = null;
			this.btnUpload.FillColor = System.Drawing.Color.Transparent;
			this.btnUpload.FillColor2 = System.Drawing.Color.Transparent;
			this.btnUpload.Location = new System.Drawing.Point(729, 2);
			this.btnUpload.Name = "btnUpload";
			this.btnUpload.Size = new System.Drawing.Size(95, 36);
			this.btnUpload.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnUpload.TabIndex = 5;
			this.btnUpload.Text = "||アップロード||";
			this.btnUpload.UseVisualStyleBackColor = true;
			this.btnUpload.Click += new System.EventHandler(this.btnUpload_Click);
			// 
			// btnClose
			// 
			this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
			this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnClose.BackgroundSize = 0;
			this.btnClose.DisabledImage = null;
			this.btnClose.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnClose.EnabledImage = null;
			this.btnClose.FillColor = System.Drawing.Color.Transparent;
			this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
			this.btnClose.Location = new System.Drawing.Point(834, 2);
			this.btnClose.Name = "btnClose";
			this.btnClose.Size = new System.Drawing.Size(95, 36);
			this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnClose.TabIndex = 3;
			this.btnClose.Text = "||キャンセル||";
			this.btnClose.UseVisualStyleBackColor = true;
			this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnSelect);
			this.linerPanel1.Controls.Add(this.txtParts3DFile);
			this.linerPanel1.Controls.Add(this.label1);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 0);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
			this.linerPanel1.Size = new System.Drawing.Size(456, 40);
			this.linerPanel1.TabIndex = 0;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnSelect
			// 
			this.btnSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelect.BackgroundImage")));
			this.btnSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSelect.BackgroundSize = 0;
			this.btnSelect.DisabledImage = null;
			this.btnSelect.EnabledImage = null;
			this.btnSelect.FillColor = System.Drawing.Color.Transparent;
			this.btnSelect.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel1.SetHorizontalDock(this.btnSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.btnSelect.Image = ((System.Drawing.Image)(resources.GetObject("btnSelect.Image")));
			this.btnSelect.Location = new System.Drawing.Point(423, 5);
			this.btnSelect.Name = "btnSelect";
			this.btnSelect.Size = new System.Drawing.Size(30, 30);
			this.btnSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnSelect.TabIndex = 4;
			this.btnSelect.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnSelect.Click += new System.EventHandler(this.btnSelect_Click);
			// 
			// txtParts3DFile
			// 
			this.txtParts3DFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.linerPanel1.SetHorizontalDock(this.txtParts3DFile, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtParts3DFile.Location = new System.Drawing.Point(103, 9);
			this.txtParts3DFile.Name = "txtParts3DFile";
			this.txtParts3DFile.ReadOnly = true;
			this.txtParts3DFile.Size = new System.Drawing.Size(320, 23);
			this.txtParts3DFile.TabIndex = 3;
			this.linerPanel1.SetVerticalDock(this.txtParts3DFile, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// label1
			// 
			this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.label1.Location = new System.Drawing.Point(3, 3);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(100, 34);
			this.label1.TabIndex = 2;
			this.label1.Text = "||登録ファイル||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel2
			// 
			this.panel2.Controls.Add(this.linerPanel8);
			this.panel2.Controls.Add(this.linerPanel3);
			this.panel2.Controls.Add(this.panel3);
			this.panel2.Controls.Add(this.linerPanel5);
			this.panel2.Controls.Add(this.panel4);
			this.panel2.Controls.Add(this.linerPanel2);
			this.panel2.Controls.Add(this.linerPanel4);
			this.panel2.Controls.Add(this.linerPanel1);
			this.panel2.Controls.Add(this.pnl3D);
			this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel2.Location = new System.Drawing.Point(0, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(931, 489);
			this.panel2.TabIndex = 2;
			// 
			// linerPanel8
			// 
			this.linerPanel8.AutoSize = true;
			this.linerPanel8.Controls.Add(this.dgvPartsNum);
			this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel8.Header.FontSize = 0F;
			this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel8.Header.Text = "";
			this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel8.Header.Visible = false;
			this.linerPanel8.Header.Width = 150;
			this.linerPanel8.Location = new System.Drawing.Point(0, 114);
			this.linerPanel8.Name = "linerPanel8";
			this.linerPanel8.Size = new System.Drawing.Size(456, 123);
			this.linerPanel8.TabIndex = 4;
			this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel8.UnderlineVisible = false;
			// 
			// dgvPartsNum
			// 
			this.dgvPartsNum.AllowUserToAddRows = false;
			this.dgvPartsNum.AllowUserToDeleteRows = false;
			this.dgvPartsNum.AllowUserToResizeColumns = false;
			this.dgvPartsNum.AllowUserToResizeRows = false;
			this.dgvPartsNum.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgvPartsNum.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgvPartsNum.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgvPartsNum.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgvPartsNum.ColumnHeadersVisible = false;
			this.dgvPartsNum.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
			this.clmPartsNo});
			this.dgvPartsNum.DoubleBuffered = true;
			this.dgvPartsNum.HideSelection = false;
			this.linerPanel8.SetHorizontalDock(this.dgvPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.dgvPartsNum.Location = new System.Drawing.Point(0, 0);
			dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
			this.dgvPartsNum.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.dgvPartsNum.MultiSelect = false;
			this.dgvPartsNum.Name = "dgvPartsNum";
			this.dgvPartsNum.ReadOnlyCellSkip = false;
			this.dgvPartsNum.RowHeadersVisible = false;
			this.dgvPartsNum.RowTemplate.Height = 21;
			this.dgvPartsNum.Size = new System.Drawing.Size(456, 123);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgvPartsNum.SortOption = dataGridViewSortOption1;
			this.dgvPartsNum.TabIndex = 1;
			this.dgvPartsNum.UseEditMenu = false;
			this.linerPanel8.SetVerticalDock(this.dgvPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.dgvPartsNum.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Simple;
			// 
			// clmPartsNo
			// 
			this.clmPartsNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmPartsNo.HeaderText = "Column1";
			this.clmPartsNo.Name = "clmPartsNo";
			this.clmPartsNo.ReadOnly = true;
			this.clmPartsNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.clmPartsNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.btnMcSelect);
			this.linerPanel3.Controls.Add(this.caption2);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 237);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(456, 35);
			this.linerPanel3.TabIndex = 1;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// btnMcSelect
			// 
			this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
			this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnMcSelect.BackgroundSize = 0;
			this.btnMcSelect.DisabledImage = null;
			this.btnMcSelect.EnabledImage = null;
			this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
			this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
			this.btnMcSelect.FlatAppearance.BorderSize = 0;
			this.linerPanel3.SetHorizontalDock(this.btnMcSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.btnMcSelect.Location = new System.Drawing.Point(376, 0);
			this.btnMcSelect.Name = "btnMcSelect";
			this.btnMcSelect.Size = new System.Drawing.Size(80, 35);
			this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnMcSelect.TabIndex = 3;
			this.btnMcSelect.Text = "||選択||";
			this.btnMcSelect.UseVisualStyleBackColor = true;
			this.linerPanel3.SetVerticalDock(this.btnMcSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.linerPanel3.SetHorizontalDock(this.caption2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.caption2.Location = new System.Drawing.Point(0, 0);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(376, 35);
			this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption2.TabIndex = 0;
			this.caption2.TabStop = false;
			this.caption2.Text = "||対象設備||";
			this.linerPanel3.SetVerticalDock(this.caption2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel3
			// 
			this.panel3.AutoScroll = true;
			this.panel3.Controls.Add(this.linerPanel6);
			this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel3.Location = new System.Drawing.Point(0, 272);
			this.panel3.Name = "panel3";
			this.panel3.Padding = new System.Windows.Forms.Padding(0, 3, 0, 3);
			this.panel3.Size = new System.Drawing.Size(456, 91);
			this.panel3.TabIndex = 4;
			// 
			// linerPanel6
			// 
			this.linerPanel6.AutoSize = true;
			this.linerPanel6.Controls.Add(this.lblMcName);
			this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel6.Header.FontSize = 0F;
			this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel6.Header.Text = "";
			this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.Header.Visible = false;
			this.linerPanel6.Header.Width = 150;
			this.linerPanel6.Location = new System.Drawing.Point(0, 3);
			this.linerPanel6.Name = "linerPanel6";
			this.linerPanel6.Padding = new System.Windows.Forms.Padding(5, 0, 0, 0);
			this.linerPanel6.Size = new System.Drawing.Size(456, 16);
			this.linerPanel6.TabIndex = 3;
			this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel6.UnderlineVisible = false;
			// 
			// lblMcName
			// 
			this.lblMcName.AutoSize = true;
			this.linerPanel6.SetHorizontalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.lblMcName.Location = new System.Drawing.Point(5, 0);
			this.lblMcName.MaximumSize = new System.Drawing.Size(420, 0);
			this.lblMcName.Name = "lblMcName";
			this.lblMcName.Size = new System.Drawing.Size(0, 16);
			this.lblMcName.TabIndex = 0;
			this.linerPanel6.SetVerticalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel5
			// 
			this.linerPanel5.Controls.Add(this.btnProcessSelect);
			this.linerPanel5.Controls.Add(this.caption3);
			this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.linerPanel5.Header.FontSize = 0F;
			this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel5.Header.Text = "";
			this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.Header.Visible = false;
			this.linerPanel5.Header.Width = 150;
			this.linerPanel5.Location = new System.Drawing.Point(0, 363);
			this.linerPanel5.Name = "linerPanel5";
			this.linerPanel5.Size = new System.Drawing.Size(456, 35);
			this.linerPanel5.TabIndex = 2;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			// 
			// btnProcessSelect
			// 
			this.btnProcessSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProcessSelect.BackgroundImage")));
			this.btnProcessSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnProcessSelect.BackgroundSize = 0;
			this.btnProcessSelect.DisabledImage = null;
			this.btnProcessSelect.EnabledImage = null;
			this.btnProcessSelect.FillColor = System.Drawing.Color.Transparent;
			this.btnProcessSelect.FillColor2 = System.Drawing.Color.Transparent;
			this.btnProcessSelect.FlatAppearance.BorderSize = 0;
			this.linerPanel5.SetHorizontalDock(this.btnProcessSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.btnProcessSelect.Location = new System.Drawing.Point(376, 0);
			this.btnProcessSelect.Name = "btnProcessSelect";
			this.btnProcessSelect.Size = new System.Drawing.Size(80, 35);
			this.btnProcessSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnProcessSelect.TabIndex = 3;
			this.btnProcessSelect.Text = "||選択||";
			this.btnProcessSelect.UseVisualStyleBackColor = true;
			this.linerPanel5.SetVerticalDock(this.btnProcessSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnProcessSelect.Click += new System.EventHandler(this.btnProcessSelect_Click);
			// 
			// caption3
			// 
			this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
			this.linerPanel5.SetHorizontalDock(this.caption3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.caption3.Location = new System.Drawing.Point(0, 0);
			this.caption3.Name = "caption3";
			this.caption3.Size = new System.Drawing.Size(376, 35);
			this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption3.TabIndex = 0;
			this.caption3.TabStop = false;
			this.caption3.Text = "||対象工程||";
			this.linerPanel5.SetVerticalDock(this.caption3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel4
			// 
			this.panel4.AutoScroll = true;
			this.panel4.Controls.Add(this.linerPanel7);
			this.panel4.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel4.Location = new System.Drawing.Point(0, 398);
			this.panel4.Name = "panel4";
			this.panel4.Padding = new System.Windows.Forms.Padding(0, 3, 0, 3);
			this.panel4.Size = new System.Drawing.Size(456, 91);
			this.panel4.TabIndex = 5;
			// 
			// linerPanel7
			// 
			this.linerPanel7.AutoSize = true;
			this.linerPanel7.Controls.Add(this.lblProcessName);
			this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel7.Header.FontSize = 0F;
			this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel7.Header.Text = "";
			this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.Header.Visible = false;
			this.linerPanel7.Header.Width = 150;
			this.linerPanel7.Location = new System.Drawing.Point(0, 3);
			this.linerPanel7.Name = "linerPanel7";
			this.linerPanel7.Padding = new System.Windows.Forms.Padding(5, 0, 0, 0);
			this.linerPanel7.Size = new System.Drawing.Size(456, 16);
			this.linerPanel7.TabIndex = 4;
			this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel7.UnderlineVisible = false;
			// 
			// lblProcessName
			// 
			this.lblProcessName.AutoSize = true;
			this.linerPanel7.SetHorizontalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblProcessName.Location = new System.Drawing.Point(5, 0);
			this.lblProcessName.MaximumSize = new System.Drawing.Size(420, 0);
			this.lblProcessName.Name = "lblProcessName";
			this.lblProcessName.Size = new System.Drawing.Size(0, 16);
			this.lblProcessName.TabIndex = 1;
			this.linerPanel7.SetVerticalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.btnNoSelect);
			this.linerPanel2.Controls.Add(this.caption1);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 80);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(456, 34);
			this.linerPanel2.TabIndex = 0;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// btnNoSelect
			// 
			this.btnNoSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNoSelect.BackgroundImage")));
			this.btnNoSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnNoSelect.BackgroundSize = 0;
			this.btnNoSelect.DisabledImage = null;
			this.btnNoSelect.EnabledImage = null;
			this.btnNoSelect.FillColor = System.Drawing.Color.Transparent;
			this.btnNoSelect.FillColor2 = System.Drawing.Color.Transparent;
			this.btnNoSelect.FlatAppearance.BorderSize = 0;
			this.linerPanel2.SetHorizontalDock(this.btnNoSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.btnNoSelect.Location = new System.Drawing.Point(376, 0);
			this.btnNoSelect.Name = "btnNoSelect";
			this.btnNoSelect.Size = new System.Drawing.Size(80, 34);
			this.btnNoSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnNoSelect.TabIndex = 1;
			this.btnNoSelect.Text = "||選択||";
			this.btnNoSelect.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnNoSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnNoSelect.Click += new System.EventHandler(this.btnNoSelect_Click);
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.linerPanel2.SetHorizontalDock(this.caption1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.caption1.Location = new System.Drawing.Point(0, 0);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(376, 34);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption1.TabIndex = 0;
			this.caption1.TabStop = false;
			this.caption1.Text = "||対象品番||";
			this.linerPanel2.SetVerticalDock(this.caption1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.cboPartsTag);
			this.linerPanel4.Controls.Add(this.label2);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(0, 40);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Padding = new System.Windows.Forms.Padding(3);
			this.linerPanel4.Size = new System.Drawing.Size(456, 40);
			this.linerPanel4.TabIndex = 3;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// cboPartsTag
			// 
			this.cboPartsTag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboPartsTag.FormattingEnabled = true;
			this.linerPanel4.SetHorizontalDock(this.cboPartsTag, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.cboPartsTag.Location = new System.Drawing.Point(103, 8);
			this.cboPartsTag.Name = "cboPartsTag";
			this.cboPartsTag.Size = new System.Drawing.Size(144, 24);
			this.cboPartsTag.TabIndex = 3;
			this.linerPanel4.SetVerticalDock(this.cboPartsTag, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboPartsTag.SelectedIndexChanged += new System.EventHandler(this.cboPartsTag_SelectedIndexChanged);
			// 
			// label2
			// 
			this.linerPanel4.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.label2.Location = new System.Drawing.Point(3, 3);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(100, 34);
			this.label2.TabIndex = 2;
			this.label2.Text = "||3Dデータタグ||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// pnl3D
			// 
			this.pnl3D.Controls.Add(this.vpl3D);
			this.pnl3D.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnl3D.Location = new System.Drawing.Point(456, 0);
			this.pnl3D.Name = "pnl3D";
			this.pnl3D.Size = new System.Drawing.Size(475, 489);
			this.pnl3D.TabIndex = 2;
			// 
			// vpl3D
			// 
			this.vpl3D.AskForHardwareAcceleration = false;
			this.vpl3D.Cursor = System.Windows.Forms.Cursors.Default;
			this.vpl3D.Dock = System.Windows.Forms.DockStyle.Fill;
			this.vpl3D.FastZPR = false;
			this.vpl3D.Location = new System.Drawing.Point(0, 0);
			this.vpl3D.Name = "vpl3D";
			this.vpl3D.ProgressBar = progressBar1;
			this.vpl3D.Rendered = displayModeSettingsRendered1;
			this.vpl3D.Shaded = displayModeSettingsShaded1;
			this.vpl3D.Size = new System.Drawing.Size(475, 489);
			this.vpl3D.TabIndex = 0;
			this.vpl3D.Text = "km3DViewpointLayout1";
			this.vpl3D.ViewportBorder = new devDept.Eyeshot.BorderSettings(System.Drawing.Color.FromArgb(130, 130, 130), 0, false);
			coordinateSystemIcon1.LabelFont = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			viewport1.CoordinateSystemIcon = coordinateSystemIcon1;
			viewport1.Legends = new devDept.Eyeshot.Legend[0];
			originSymbol1.LabelFont = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			viewport1.OriginSymbol = originSymbol1;
			viewCubeIcon1.Font = null;
			viewCubeIcon1.InitialRotation = new devDept.Geometry.Quaternion(0D, 0D, 0D, 1D);
			viewport1.ViewCubeIcon = viewCubeIcon1;
			this.vpl3D.Viewports.Add(viewport1);
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			// 
			// UploadForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(931, 537);
			this.Name = "UploadForm";
			this.ShowInTaskbar = true;
			this.Text = "||部品3Dアップロード||";
			this.Load += new System.EventHandler(this.UploadForm_Load);
			this.pnlMenu.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			this.panel2.ResumeLayout(false);
			this.panel2.PerformLayout();
			this.linerPanel8.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgvPartsNum)).EndInit();
			this.linerPanel3.ResumeLayout(false);
			this.panel3.ResumeLayout(false);
			this.panel3.PerformLayout();
			this.linerPanel6.ResumeLayout(false);
			this.linerPanel6.PerformLayout();
			this.linerPanel5.ResumeLayout(false);
			this.panel4.ResumeLayout(false);
			this.panel4.PerformLayout();
			this.linerPanel7.ResumeLayout(false);
			this.linerPanel7.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.pnl3D.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.vpl3D)).EndInit();
			this.ResumeLayout(false);

		}

		private EvlaTix.KMLib.Controls.KmButton btnUpload;
		private System.Windows.Forms.Panel panel1;
		private EvlaTix.KMLib.Controls.KmButton btnClose;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private EvlaTix.KMLib.Controls.KmButton btnSelect;
		private System.Windows.Forms.TextBox txtParts3DFile;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Panel pnl3D;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.ComboBox cboPartsTag;
		private Ralvero.Common.UI.Editor editor;
		private EvlaTix.KMLib.Controls.Km3DViewpointLayout vpl3D;
		private EvlaTix.KMLib.Controls.KmDataGridView dgvPartsNum;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmPartsNo;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private EvlaTix.KMLib.Controls.KmButton btnNoSelect;
		private Ralvero.Common.UI.Caption caption1;
		private Ralvero.Common.UI.LinerPanel linerPanel7;
		private System.Windows.Forms.Label lblProcessName;
		private Ralvero.Common.UI.LinerPanel linerPanel5;
		private EvlaTix.KMLib.Controls.KmButton btnProcessSelect;
		private Ralvero.Common.UI.Caption caption3;
		private Ralvero.Common.UI.LinerPanel linerPanel6;
		private System.Windows.Forms.Label lblMcName;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
		private Ralvero.Common.UI.Caption caption2;
		private Ralvero.Common.UI.LinerPanel linerPanel8;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.Panel panel4;
	}
}
