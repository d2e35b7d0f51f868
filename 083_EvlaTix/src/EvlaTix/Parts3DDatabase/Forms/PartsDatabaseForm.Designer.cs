namespace EvlaTix.Parts3DDatabase.Forms
{
    partial class PartsDatabaseForm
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
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            devDept.Eyeshot.CancelToolBarButton cancelToolBarButton1 = new devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true);
            devDept.Eyeshot.ProgressBar progressBar1 = new devDept.Eyeshot.ProgressBar(devDept.Eyeshot.ProgressBar.styleType.Circular, 0, "Idle", System.Drawing.Color.Red, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1D, true, cancelToolBarButton1, true, 0.1D, true);
            devDept.Eyeshot.DisplayModeSettingsRendered displayModeSettingsRendered1 = new devDept.Eyeshot.DisplayModeSettingsRendered(false, devDept.Eyeshot.edgeColorMethodType.SingleColor, System.Drawing.Color.Black, 1F, 2F, devDept.Eyeshot.silhouettesDrawingType.Always, false, devDept.Graphics.shadowType.Realistic, null, false, false, 0.3F, devDept.Graphics.realisticShadowQualityType.High);
            devDept.Eyeshot.DisplayModeSettingsShaded displayModeSettingsShaded1 = new devDept.Eyeshot.DisplayModeSettingsShaded(false, devDept.Eyeshot.edgeColorMethodType.SingleColor, System.Drawing.Color.Black, 2F, 2F, devDept.Eyeshot.silhouettesDrawingType.Never, false, devDept.Graphics.shadowType.Playback);
            devDept.Graphics.BackgroundSettings backgroundSettings1 = new devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.LinearGradient, System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255))))), System.Drawing.Color.DodgerBlue, System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255))))), 0.75D, null, devDept.Graphics.colorThemeType.Auto, 0.33D);
            devDept.Eyeshot.Camera camera1 = new devDept.Eyeshot.Camera(new devDept.Geometry.Point3D(0D, 0D, 50D), 600D, new devDept.Geometry.Quaternion(0.08682408883346517D, 0.15038373318043533D, 0.492403876506104D, 0.8528685319524434D), devDept.Graphics.projectionType.Perspective, 50D, 5.830002882651037D, false, 0.001D);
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
            devDept.Eyeshot.Grid grid1 = new devDept.Eyeshot.Grid(new devDept.Geometry.Point2D(-100D, -100D), new devDept.Geometry.Point2D(100D, 100D), 50D, new devDept.Geometry.Plane(new devDept.Geometry.Point3D(0D, 0D, -100D), new devDept.Geometry.Vector3D(0D, 0D, 1D)), System.Drawing.Color.FromArgb(((int)(((byte)(63)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128))))), System.Drawing.Color.FromArgb(((int)(((byte)(127)))), ((int)(((byte)(90)))), ((int)(((byte)(90)))), ((int)(((byte)(90))))), System.Drawing.Color.FromArgb(((int)(((byte)(127)))), ((int)(((byte)(90)))), ((int)(((byte)(90)))), ((int)(((byte)(90))))), false, false, false, false, 10, 100, 10, System.Drawing.Color.FromArgb(((int)(((byte)(127)))), ((int)(((byte)(90)))), ((int)(((byte)(90)))), ((int)(((byte)(90))))), System.Drawing.Color.Transparent, true, System.Drawing.Color.Transparent);
            devDept.Eyeshot.Grid grid2 = new devDept.Eyeshot.Grid(new devDept.Geometry.Point2D(-100D, -100D), new devDept.Geometry.Point2D(100D, 100D), 50D, new devDept.Geometry.Plane(new devDept.Geometry.Point3D(-100D, 0D, 0D), new devDept.Geometry.Vector3D(-1D, 0D, 0D)), System.Drawing.Color.FromArgb(((int)(((byte)(63)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128))))), System.Drawing.Color.FromArgb(((int)(((byte)(127)))), ((int)(((byte)(90)))), ((int)(((byte)(90)))), ((int)(((byte)(90))))), System.Drawing.Color.FromArgb(((int)(((byte)(127)))), ((int)(((byte)(90)))), ((int)(((byte)(90)))), ((int)(((byte)(90))))), false, false, false, false, 10, 100, 10, System.Drawing.Color.FromArgb(((int)(((byte)(127)))), ((int)(((byte)(90)))), ((int)(((byte)(90)))), ((int)(((byte)(90))))), System.Drawing.Color.Transparent, true, System.Drawing.Color.Transparent);
            devDept.Eyeshot.Grid grid3 = new devDept.Eyeshot.Grid(new devDept.Geometry.Point2D(-100D, -100D), new devDept.Geometry.Point2D(100D, 100D), 50D, new devDept.Geometry.Plane(new devDept.Geometry.Point3D(0D, 100D, 0D), new devDept.Geometry.Vector3D(0D, 1D, 0D)), System.Drawing.Color.FromArgb(((int)(((byte)(63)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128))))), System.Drawing.Color.FromArgb(((int)(((byte)(127)))), ((int)(((byte)(90)))), ((int)(((byte)(90)))), ((int)(((byte)(90))))), System.Drawing.Color.FromArgb(((int)(((byte)(127)))), ((int)(((byte)(90)))), ((int)(((byte)(90)))), ((int)(((byte)(90))))), false, false, false, false, 10, 100, 10, System.Drawing.Color.FromArgb(((int)(((byte)(127)))), ((int)(((byte)(90)))), ((int)(((byte)(90)))), ((int)(((byte)(90))))), System.Drawing.Color.Transparent, true, System.Drawing.Color.Transparent);
            devDept.Eyeshot.RotateSettings rotateSettings1 = new devDept.Eyeshot.RotateSettings(new devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.Ctrl), 10D, true, 1D, devDept.Eyeshot.rotationType.Trackball, devDept.Eyeshot.rotationCenterType.CursorLocation, new devDept.Geometry.Point3D(0D, 0D, 0D), false);
            devDept.Eyeshot.ZoomSettings zoomSettings1 = new devDept.Eyeshot.ZoomSettings(new devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, true, devDept.Eyeshot.zoomStyleType.AtCursorLocation, false, 1D, System.Drawing.Color.Empty, devDept.Eyeshot.Camera.perspectiveFitType.Accurate, false, 10, true);
            devDept.Eyeshot.PanSettings panSettings1 = new devDept.Eyeshot.PanSettings(new devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Right, devDept.Eyeshot.modifierKeys.Ctrl), 25, true);
            devDept.Eyeshot.NavigationSettings navigationSettings1 = new devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, new devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), new devDept.Geometry.Point3D(-1000D, -1000D, -1000D), new devDept.Geometry.Point3D(1000D, 1000D, 1000D), 8D, 50D, 50D);
            devDept.Eyeshot.Viewport.SavedViewsManager savedViewsManager1 = new devDept.Eyeshot.Viewport.SavedViewsManager(8);
            devDept.Eyeshot.Viewport viewport1 = new devDept.Eyeshot.Viewport(new System.Drawing.Point(0, 0), new System.Drawing.Size(444, 583), backgroundSettings1, camera1, new devDept.Eyeshot.ToolBar[] {
            toolBar1}, devDept.Eyeshot.displayType.Rendered, true, false, false, false, new devDept.Eyeshot.Grid[] {
            grid1,
            grid2,
            grid3}, false, rotateSettings1, zoomSettings1, panSettings1, navigationSettings1, savedViewsManager1, devDept.Eyeshot.viewType.Trimetric);
            devDept.Eyeshot.CoordinateSystemIcon coordinateSystemIcon1 = new devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(((int)(((byte)(80)))), ((int)(((byte)(80)))), ((int)(((byte)(80))))), System.Drawing.Color.FromArgb(((int)(((byte)(80)))), ((int)(((byte)(80)))), ((int)(((byte)(80))))), System.Drawing.Color.OrangeRed, "Origin", "X", "Y", "Z", false, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37, true);
            devDept.Eyeshot.OriginSymbol originSymbol1 = new devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Ball, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "Origin", "X", "Y", "Z", false, null, false);
            devDept.Eyeshot.ViewCubeIcon viewCubeIcon1 = new devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, true, System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(20)))), ((int)(((byte)(147))))), true, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", System.Drawing.Color.FromArgb(((int)(((byte)(240)))), ((int)(((byte)(77)))), ((int)(((byte)(77)))), ((int)(((byte)(77))))), System.Drawing.Color.FromArgb(((int)(((byte)(240)))), ((int)(((byte)(77)))), ((int)(((byte)(77)))), ((int)(((byte)(77))))), System.Drawing.Color.FromArgb(((int)(((byte)(240)))), ((int)(((byte)(77)))), ((int)(((byte)(77)))), ((int)(((byte)(77))))), System.Drawing.Color.FromArgb(((int)(((byte)(240)))), ((int)(((byte)(77)))), ((int)(((byte)(77)))), ((int)(((byte)(77))))), System.Drawing.Color.FromArgb(((int)(((byte)(240)))), ((int)(((byte)(77)))), ((int)(((byte)(77)))), ((int)(((byte)(77))))), System.Drawing.Color.FromArgb(((int)(((byte)(240)))), ((int)(((byte)(77)))), ((int)(((byte)(77)))), ((int)(((byte)(77))))), 'S', 'N', 'W', 'E', false, System.Drawing.Color.White, System.Drawing.Color.Black, 120, true, true, null, null, null, null, null, null, true);
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PartsDatabaseForm));
            this.pnlPartsDataList = new System.Windows.Forms.Panel();
            this.dgvDataList = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmTag = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMcTags = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProcess = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.btnProcessEnd = new EvlaTix.KMLib.Controls.KmButton();
            this.btnProcessStart = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.btnDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnUp = new EvlaTix.KMLib.Controls.KmButton();
            this.btnDownload = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.pnlPartsInfo = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblMate = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblPartsName = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.btnEditPartsInfo = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.lblPartsNum = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.pnl3DPreview = new System.Windows.Forms.Panel();
            this.vpl3 = new EvlaTix.KMLib.Controls.Km3DViewpointLayout();
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.chkClipEnabled = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.label1 = new System.Windows.Forms.Label();
            this.kmSplitter2 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlPartsList = new System.Windows.Forms.Panel();
            this.dgvPartsNames = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmPartsName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.txtFilter = new System.Windows.Forms.TextBox();
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.lblNoData = new System.Windows.Forms.Label();
            this.btnExcel = new EvlaTix.KMLib.Controls.KmButton();
            this.cmsCell = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmiProcessStart = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiProcessEnd = new System.Windows.Forms.ToolStripMenuItem();
            this.btnBulkRegistration = new EvlaTix.KMLib.Controls.KmButton();
            this.btnPartsInfoImport = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlPartsDataList.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDataList)).BeginInit();
            this.linerPanel6.SuspendLayout();
            this.panel3.SuspendLayout();
            this.pnlPartsInfo.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnl3DPreview.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.vpl3)).BeginInit();
            this.panel5.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.pnlPartsList.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPartsNames)).BeginInit();
            this.linerPanel3.SuspendLayout();
            this.cmsCell.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlPartsList);
            this.pnlConfig.Controls.Add(this.linerPanel3);
            this.pnlConfig.Margin = new System.Windows.Forms.Padding(1);
            this.pnlConfig.Size = new System.Drawing.Size(250, 613);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnPartsInfoImport);
            this.pnlTool.Controls.Add(this.btnBulkRegistration);
            this.pnlTool.Controls.Add(this.btnExcel);
            this.pnlTool.Size = new System.Drawing.Size(1264, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.lblNoData);
            this.pnlMain.Controls.Add(this.pnl3DPreview);
            this.pnlMain.Controls.Add(this.kmSplitter2);
            this.pnlMain.Controls.Add(this.pnlPartsDataList);
            this.pnlMain.Size = new System.Drawing.Size(1004, 643);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(260, 681);
            this.pnlBottom.Size = new System.Drawing.Size(1004, 0);
            // 
            // pnlPartsDataList
            // 
            this.pnlPartsDataList.Controls.Add(this.dgvDataList);
            this.pnlPartsDataList.Controls.Add(this.linerPanel6);
            this.pnlPartsDataList.Controls.Add(this.panel3);
            this.pnlPartsDataList.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlPartsDataList.Location = new System.Drawing.Point(0, 0);
            this.pnlPartsDataList.Name = "pnlPartsDataList";
            this.pnlPartsDataList.Size = new System.Drawing.Size(550, 643);
            this.pnlPartsDataList.TabIndex = 0;
            // 
            // dgvDataList
            // 
            this.dgvDataList.AllowUserToAddRows = false;
            this.dgvDataList.AllowUserToDeleteRows = false;
            this.dgvDataList.AllowUserToResizeColumns = false;
            this.dgvDataList.AllowUserToResizeRows = false;
            this.dgvDataList.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells;
            this.dgvDataList.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvDataList.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvDataList.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvDataList.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmTag,
            this.clmName,
            this.clmMcTags,
            this.clmProcess});
            this.dgvDataList.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvDataList.DoubleBuffered = true;
            this.dgvDataList.HideSelection = false;
            this.dgvDataList.Location = new System.Drawing.Point(0, 190);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvDataList.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvDataList.MultiSelect = false;
            this.dgvDataList.Name = "dgvDataList";
            this.dgvDataList.ReadOnlyCellSkip = false;
            this.dgvDataList.RowHeadersVisible = false;
            this.dgvDataList.RowTemplate.Height = 21;
            this.dgvDataList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvDataList.Size = new System.Drawing.Size(550, 586);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvDataList.SortOption = dataGridViewSortOption1;
            this.dgvDataList.TabIndex = 1;
            this.dgvDataList.UseEditMenu = false;
            this.dgvDataList.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
            this.dgvDataList.SelectionChanged += new System.EventHandler(this.dgvDataList_SelectionChanged);
            // 
            // clmTag
            // 
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmTag.DefaultCellStyle = dataGridViewCellStyle1;
            this.clmTag.HeaderText = "||素材/完品||";
            this.clmTag.Name = "clmTag";
            this.clmTag.ReadOnly = true;
            this.clmTag.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmTag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmTag.Width = 120;
            // 
            // clmName
            // 
            this.clmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            this.clmName.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmName.HeaderText = "||ファイル名称||";
            this.clmName.Name = "clmName";
            this.clmName.ReadOnly = true;
            this.clmName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmMcTags
            // 
            this.clmMcTags.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            this.clmMcTags.DefaultCellStyle = dataGridViewCellStyle3;
            this.clmMcTags.HeaderText = "||設備タグ||";
            this.clmMcTags.Name = "clmMcTags";
            this.clmMcTags.ReadOnly = true;
            this.clmMcTags.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmMcTags.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmProcess
            // 
            this.clmProcess.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmProcess.HeaderText = "||工程タグ||";
            this.clmProcess.Name = "clmProcess";
            this.clmProcess.ReadOnly = true;
            this.clmProcess.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmProcess.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.btnProcessEnd);
            this.linerPanel6.Controls.Add(this.btnProcessStart);
            this.linerPanel6.Controls.Add(this.panel2);
            this.linerPanel6.Controls.Add(this.btnEdit);
            this.linerPanel6.Controls.Add(this.btnDelete);
            this.linerPanel6.Controls.Add(this.panel1);
            this.linerPanel6.Controls.Add(this.btnUp);
            this.linerPanel6.Controls.Add(this.btnDownload);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 121);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel6.Size = new System.Drawing.Size(550, 69);
            this.linerPanel6.TabIndex = 2;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // btnProcessEnd
            // 
            this.btnProcessEnd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProcessEnd.BackgroundImage")));
            this.btnProcessEnd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProcessEnd.BackgroundSize = 0;
            this.btnProcessEnd.DisabledImage = null;
            this.btnProcessEnd.EnabledImage = null;
            this.btnProcessEnd.FillColor = System.Drawing.Color.Transparent;
            this.btnProcessEnd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnProcessEnd.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.btnProcessEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnProcessEnd.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.ProcessEnd2;
            this.btnProcessEnd.Location = new System.Drawing.Point(433, 3);
            this.btnProcessEnd.Name = "btnProcessEnd";
            this.btnProcessEnd.Size = new System.Drawing.Size(100, 63);
            this.btnProcessEnd.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnProcessEnd.TabIndex = 12;
            this.btnProcessEnd.Text = "||工程完了履歴||";
            this.btnProcessEnd.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnProcessEnd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.toolTip.SetToolTip(this.btnProcessEnd, "||工程完了履歴||");
            this.btnProcessEnd.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnProcessEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnProcessEnd.Click += new System.EventHandler(this.btnProcessEnd_Click);
            // 
            // btnProcessStart
            // 
            this.btnProcessStart.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProcessStart.BackgroundImage")));
            this.btnProcessStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProcessStart.BackgroundSize = 0;
            this.btnProcessStart.DisabledImage = null;
            this.btnProcessStart.EnabledImage = null;
            this.btnProcessStart.FillColor = System.Drawing.Color.Transparent;
            this.btnProcessStart.FillColor2 = System.Drawing.Color.Transparent;
            this.btnProcessStart.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.btnProcessStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnProcessStart.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.ProcessStart2;
            this.btnProcessStart.Location = new System.Drawing.Point(333, 3);
            this.btnProcessStart.Name = "btnProcessStart";
            this.btnProcessStart.Size = new System.Drawing.Size(100, 63);
            this.btnProcessStart.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnProcessStart.TabIndex = 11;
            this.btnProcessStart.Text = "||工程開始履歴||";
            this.btnProcessStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnProcessStart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.toolTip.SetToolTip(this.btnProcessStart, "||工程開始履歴||");
            this.btnProcessStart.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnProcessStart, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnProcessStart.Click += new System.EventHandler(this.btnProcessStart_Click);
            // 
            // panel2
            // 
            this.linerPanel6.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(330, 3);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(3, 63);
            this.panel2.TabIndex = 15;
            this.linerPanel6.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnEdit
            // 
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEdit.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEdit.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.pencil_edit_button_24;
            this.btnEdit.Location = new System.Drawing.Point(249, 3);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(81, 63);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnEdit.TabIndex = 8;
            this.btnEdit.Text = "||編集||";
            this.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.toolTip.SetToolTip(this.btnEdit, "||編集||");
            this.btnEdit.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // btnDelete
            // 
            this.btnDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDelete.BackgroundImage")));
            this.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDelete.BackgroundSize = 0;
            this.btnDelete.DisabledImage = null;
            this.btnDelete.EnabledImage = null;
            this.btnDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDelete.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDelete.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.delete_24;
            this.btnDelete.Location = new System.Drawing.Point(168, 3);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(81, 63);
            this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnDelete.TabIndex = 6;
            this.btnDelete.Text = "||削除||";
            this.btnDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.toolTip.SetToolTip(this.btnDelete, "||削除||");
            this.btnDelete.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // panel1
            // 
            this.linerPanel6.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(165, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(3, 63);
            this.panel1.TabIndex = 14;
            this.linerPanel6.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnUp
            // 
            this.btnUp.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUp.BackgroundImage")));
            this.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnUp.BackgroundSize = 0;
            this.btnUp.DisabledImage = null;
            this.btnUp.EnabledImage = null;
            this.btnUp.FillColor = System.Drawing.Color.Transparent;
            this.btnUp.FillColor2 = System.Drawing.Color.Transparent;
            this.btnUp.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.btnUp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnUp.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.cloud_computing_up_24;
            this.btnUp.Location = new System.Drawing.Point(84, 3);
            this.btnUp.Name = "btnUp";
            this.btnUp.Size = new System.Drawing.Size(81, 63);
            this.btnUp.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnUp.TabIndex = 7;
            this.btnUp.Text = "||アップロード||";
            this.btnUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.toolTip.SetToolTip(this.btnUp, "||アップロード||");
            this.btnUp.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnUp, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnUp.Click += new System.EventHandler(this.btnUp_Click);
            // 
            // btnDownload
            // 
            this.btnDownload.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDownload.BackgroundImage")));
            this.btnDownload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDownload.BackgroundSize = 0;
            this.btnDownload.DisabledImage = null;
            this.btnDownload.EnabledImage = null;
            this.btnDownload.FillColor = System.Drawing.Color.Transparent;
            this.btnDownload.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDownload.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.btnDownload, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDownload.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.cloud_computing_24;
            this.btnDownload.Location = new System.Drawing.Point(3, 3);
            this.btnDownload.Name = "btnDownload";
            this.btnDownload.Size = new System.Drawing.Size(81, 63);
            this.btnDownload.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnDownload.TabIndex = 13;
            this.btnDownload.Text = "||ダウンロード||";
            this.btnDownload.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnDownload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.toolTip.SetToolTip(this.btnDownload, "||ダウンロード||");
            this.btnDownload.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnDownload, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDownload.Click += new System.EventHandler(this.btnDownload_Click);
            // 
            // panel3
            // 
            this.panel3.AutoSize = true;
            this.panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel3.Controls.Add(this.pnlPartsInfo);
            this.panel3.Controls.Add(this.linerPanel2);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(550, 121);
            this.panel3.TabIndex = 2;
            // 
            // pnlPartsInfo
            // 
            this.pnlPartsInfo.AutoSize = true;
            this.pnlPartsInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlPartsInfo.Controls.Add(this.linerPanel4);
            this.pnlPartsInfo.Controls.Add(this.linerPanel1);
            this.pnlPartsInfo.Controls.Add(this.btnEditPartsInfo);
            this.pnlPartsInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPartsInfo.Location = new System.Drawing.Point(0, 55);
            this.pnlPartsInfo.Name = "pnlPartsInfo";
            this.pnlPartsInfo.Padding = new System.Windows.Forms.Padding(3);
            this.pnlPartsInfo.Size = new System.Drawing.Size(550, 66);
            this.pnlPartsInfo.TabIndex = 4;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblMate);
            this.linerPanel4.Controls.Add(this.label6);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(3, 33);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(447, 30);
            this.linerPanel4.TabIndex = 2;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // lblMate
            // 
            this.lblMate.BackColor = System.Drawing.Color.Transparent;
            this.lblMate.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.lblMate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMate.Location = new System.Drawing.Point(82, 0);
            this.lblMate.Name = "lblMate";
            this.lblMate.Size = new System.Drawing.Size(224, 30);
            this.lblMate.TabIndex = 3;
            this.lblMate.Text = "material";
            this.lblMate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.lblMate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label6
            // 
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(82, 30);
            this.label6.TabIndex = 2;
            this.label6.Text = "||材質||";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel4.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblPartsName);
            this.linerPanel1.Controls.Add(this.label4);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(3, 3);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(447, 30);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblPartsName
            // 
            this.lblPartsName.BackColor = System.Drawing.Color.Transparent;
            this.lblPartsName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.lblPartsName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblPartsName.Location = new System.Drawing.Point(82, 0);
            this.lblPartsName.Name = "lblPartsName";
            this.lblPartsName.Size = new System.Drawing.Size(224, 30);
            this.lblPartsName.TabIndex = 3;
            this.lblPartsName.Text = "***-**-*****-**";
            this.lblPartsName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.lblPartsName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(82, 30);
            this.label4.TabIndex = 2;
            this.label4.Text = "||部品名||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel1.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnEditPartsInfo
            // 
            this.btnEditPartsInfo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEditPartsInfo.BackgroundImage")));
            this.btnEditPartsInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditPartsInfo.BackgroundSize = 0;
            this.btnEditPartsInfo.DisabledImage = null;
            this.btnEditPartsInfo.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnEditPartsInfo.EnabledImage = null;
            this.btnEditPartsInfo.FillColor = System.Drawing.Color.Transparent;
            this.btnEditPartsInfo.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEditPartsInfo.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnEditPartsInfo.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.Edit20;
            this.btnEditPartsInfo.Location = new System.Drawing.Point(450, 3);
            this.btnEditPartsInfo.Name = "btnEditPartsInfo";
            this.btnEditPartsInfo.Size = new System.Drawing.Size(97, 60);
            this.btnEditPartsInfo.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnEditPartsInfo.TabIndex = 4;
            this.btnEditPartsInfo.Text = "||品番情報編集||";
            this.btnEditPartsInfo.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnEditPartsInfo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnEditPartsInfo.UseVisualStyleBackColor = true;
            this.btnEditPartsInfo.Click += new System.EventHandler(this.btnEditPartsInfo_Click);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblPartsNum);
            this.linerPanel2.Controls.Add(this.label2);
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
            this.linerPanel2.Size = new System.Drawing.Size(550, 55);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblPartsNum
            // 
            this.lblPartsNum.BackColor = System.Drawing.SystemColors.Control;
            this.lblPartsNum.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblPartsNum.Location = new System.Drawing.Point(82, 0);
            this.lblPartsNum.Name = "lblPartsNum";
            this.lblPartsNum.Size = new System.Drawing.Size(468, 55);
            this.lblPartsNum.TabIndex = 1;
            this.lblPartsNum.Text = "***-**-*****-**";
            this.lblPartsNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel2.SetVerticalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label2
            // 
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(82, 55);
            this.label2.TabIndex = 0;
            this.label2.Text = "||品番||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel2.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnl3DPreview
            // 
            this.pnl3DPreview.Controls.Add(this.vpl3);
            this.pnl3DPreview.Controls.Add(this.panel5);
            this.pnl3DPreview.Controls.Add(this.label1);
            this.pnl3DPreview.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnl3DPreview.Location = new System.Drawing.Point(560, 0);
            this.pnl3DPreview.Name = "pnl3DPreview";
            this.pnl3DPreview.Size = new System.Drawing.Size(444, 643);
            this.pnl3DPreview.TabIndex = 1;
            // 
            // vpl3
            // 
            this.vpl3.AmbientLight = System.Drawing.Color.White;
            this.vpl3.AskForAntiAliasing = true;
            this.vpl3.AskForHardwareAcceleration = false;
            this.vpl3.AttributeReferenceVisibilityMode = devDept.Eyeshot.attributeReferenceVisibilityType.Default;
            this.vpl3.Cursor = System.Windows.Forms.Cursors.Default;
            this.vpl3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.vpl3.FastZPR = false;
            this.vpl3.Location = new System.Drawing.Point(0, 60);
            this.vpl3.Name = "vpl3";
            this.vpl3.ProgressBar = progressBar1;
            this.vpl3.Rendered = displayModeSettingsRendered1;
            this.vpl3.Shaded = displayModeSettingsShaded1;
            this.vpl3.ShowCurveDirection = true;
            this.vpl3.Size = new System.Drawing.Size(444, 583);
            this.vpl3.TabIndex = 3;
            this.vpl3.Text = "km3DViewpointLayout1";
            this.vpl3.ViewportBorder = new devDept.Eyeshot.BorderSettings(System.Drawing.Color.FromArgb(((int)(((byte)(130)))), ((int)(((byte)(130)))), ((int)(((byte)(130))))), 0, false);
            coordinateSystemIcon1.LabelFont = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            viewport1.CoordinateSystemIcon = coordinateSystemIcon1;
            viewport1.Legends = new devDept.Eyeshot.Legend[0];
            originSymbol1.LabelFont = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            viewport1.OriginSymbol = originSymbol1;
            viewCubeIcon1.Font = null;
            viewCubeIcon1.InitialRotation = new devDept.Geometry.Quaternion(0D, 0D, 0D, 1D);
            viewport1.ViewCubeIcon = viewCubeIcon1;
            this.vpl3.Viewports.Add(viewport1);
            this.vpl3.WorkCompleted += new devDept.Eyeshot.ViewportLayout.WorkCompletedEventHandler(this.vpl3_WorkCompleted);
            this.vpl3.WorkFailed += new devDept.Eyeshot.ViewportLayout.WorkFailedEventHandler(this.vpl3_WorkFailed);
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.linerPanel5);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 30);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(444, 30);
            this.panel5.TabIndex = 4;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.chkClipEnabled);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 0);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Padding = new System.Windows.Forms.Padding(5, 3, 5, 3);
            this.linerPanel5.Size = new System.Drawing.Size(444, 30);
            this.linerPanel5.TabIndex = 0;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // chkClipEnabled
            // 
            this.chkClipEnabled.AutoSize = true;
            this.chkClipEnabled.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkClipEnabled.BackgroundImage")));
            this.chkClipEnabled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkClipEnabled.FillColor = System.Drawing.Color.Transparent;
            this.chkClipEnabled.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel5.SetHorizontalDock(this.chkClipEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkClipEnabled.Location = new System.Drawing.Point(5, 5);
            this.chkClipEnabled.Name = "chkClipEnabled";
            this.chkClipEnabled.PressColorRate = 80;
            this.chkClipEnabled.Size = new System.Drawing.Size(52, 20);
            this.chkClipEnabled.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.chkClipEnabled.TabIndex = 1;
            this.chkClipEnabled.Text = "Clip";
            this.chkClipEnabled.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.chkClipEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkClipEnabled.CheckedChanged += new System.EventHandler(this.chkClipEnabled_CheckedChanged);
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(444, 30);
            this.label1.TabIndex = 2;
            this.label1.Text = "||3Dプレビュー||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // kmSplitter2
            // 
            this.kmSplitter2.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter2.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter2.BackgroundImage")));
            this.kmSplitter2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter2.CanExpand = true;
            this.kmSplitter2.Location = new System.Drawing.Point(550, 0);
            this.kmSplitter2.MinSize = 0;
            this.kmSplitter2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter2.Name = "kmSplitter2";
            this.kmSplitter2.Size = new System.Drawing.Size(10, 643);
            this.kmSplitter2.TabIndex = 1;
            this.kmSplitter2.TabStop = false;
            // 
            // pnlPartsList
            // 
            this.pnlPartsList.Controls.Add(this.dgvPartsNames);
            this.pnlPartsList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlPartsList.Location = new System.Drawing.Point(6, 46);
            this.pnlPartsList.Name = "pnlPartsList";
            this.pnlPartsList.Size = new System.Drawing.Size(238, 561);
            this.pnlPartsList.TabIndex = 2;
            this.pnlPartsList.Resize += new System.EventHandler(this.pnlPartsList_Resize);
            // 
            // dgvPartsNames
            // 
            this.dgvPartsNames.AllowUserToAddRows = false;
            this.dgvPartsNames.AllowUserToDeleteRows = false;
            this.dgvPartsNames.AllowUserToResizeColumns = false;
            this.dgvPartsNames.AllowUserToResizeRows = false;
            this.dgvPartsNames.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvPartsNames.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvPartsNames.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvPartsNames.ColumnHeadersVisible = false;
            this.dgvPartsNames.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmPartsName});
            this.dgvPartsNames.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvPartsNames.DoubleBuffered = true;
            this.dgvPartsNames.HideSelection = false;
            this.dgvPartsNames.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvPartsNames.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvPartsNames.MultiSelect = false;
            this.dgvPartsNames.Name = "dgvPartsNames";
            this.dgvPartsNames.ReadOnlyCellSkip = false;
            this.dgvPartsNames.RowHeadersVisible = false;
            this.dgvPartsNames.RowTemplate.Height = 21;
            this.dgvPartsNames.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dgvPartsNames.Size = new System.Drawing.Size(238, 641);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvPartsNames.SortOption = dataGridViewSortOption2;
            this.dgvPartsNames.TabIndex = 0;
            this.dgvPartsNames.UseEditMenu = false;
            this.dgvPartsNames.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
            this.dgvPartsNames.SelectionChanged += new System.EventHandler(this.dgvPartsNames_SelectionChanged);
            // 
            // clmPartsName
            // 
            this.clmPartsName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmPartsName.DefaultCellStyle = dataGridViewCellStyle4;
            this.clmPartsName.HeaderText = "Column1";
            this.clmPartsName.Name = "clmPartsName";
            this.clmPartsName.ReadOnly = true;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.txtFilter);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(6, 6);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(238, 40);
            this.linerPanel3.TabIndex = 0;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // txtFilter
            // 
            this.linerPanel3.SetHorizontalDock(this.txtFilter, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtFilter.Location = new System.Drawing.Point(0, 9);
            this.txtFilter.Name = "txtFilter";
            this.txtFilter.Size = new System.Drawing.Size(238, 22);
            this.txtFilter.TabIndex = 1;
            this.toolTip.SetToolTip(this.txtFilter, "||絞り込み||");
            this.linerPanel3.SetVerticalDock(this.txtFilter, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtFilter.TextChanged += new System.EventHandler(this.txtFilter_TextChanged);
            // 
            // lblNoData
            // 
            this.lblNoData.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.lblNoData.BackColor = System.Drawing.Color.Red;
            this.lblNoData.Font = new System.Drawing.Font("MS UI Gothic", 72F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNoData.ForeColor = System.Drawing.Color.White;
            this.lblNoData.Location = new System.Drawing.Point(276, 235);
            this.lblNoData.Name = "lblNoData";
            this.lblNoData.Size = new System.Drawing.Size(452, 172);
            this.lblNoData.TabIndex = 4;
            this.lblNoData.Text = "No Data";
            this.lblNoData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // btnExcel
            // 
            this.btnExcel.AutoSize = true;
            this.btnExcel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcel.BackgroundImage")));
            this.btnExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcel.BackgroundSize = 0;
            this.btnExcel.DisabledImage = null;
            this.btnExcel.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnExcel.EnabledImage = null;
            this.btnExcel.FillColor = System.Drawing.Color.Transparent;
            this.btnExcel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcel.FlatAppearance.BorderSize = 0;
            this.btnExcel.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.Excel20;
            this.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcel.Location = new System.Drawing.Point(2, 2);
            this.btnExcel.Margin = new System.Windows.Forms.Padding(5, 6, 5, 6);
            this.btnExcel.Name = "btnExcel";
            this.btnExcel.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnExcel.Size = new System.Drawing.Size(141, 30);
            this.btnExcel.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnExcel.TabIndex = 64;
            this.btnExcel.Text = "||Excel出力||";
            this.btnExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcel.UseVisualStyleBackColor = true;
            this.btnExcel.Click += new System.EventHandler(this.buttonExcel_Click);
            // 
            // cmsCell
            // 
            this.cmsCell.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiProcessStart,
            this.tsmiProcessEnd});
            this.cmsCell.Name = "cmsCell";
            this.cmsCell.Size = new System.Drawing.Size(159, 48);
            this.cmsCell.Opened += new System.EventHandler(this.cmsCell_Opened);
            // 
            // tsmiProcessStart
            // 
            this.tsmiProcessStart.Name = "tsmiProcessStart";
            this.tsmiProcessStart.Size = new System.Drawing.Size(158, 22);
            this.tsmiProcessStart.Text = "||工程開始履歴||";
            this.tsmiProcessStart.Click += new System.EventHandler(this.tsmiProcessStart_Click);
            // 
            // tsmiProcessEnd
            // 
            this.tsmiProcessEnd.Name = "tsmiProcessEnd";
            this.tsmiProcessEnd.Size = new System.Drawing.Size(158, 22);
            this.tsmiProcessEnd.Text = "||工程完了履歴||";
            this.tsmiProcessEnd.Click += new System.EventHandler(this.tsmiProcessEnd_Click);
            // 
            // btnBulkRegistration
            // 
            this.btnBulkRegistration.AutoSize = true;
            this.btnBulkRegistration.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnBulkRegistration.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBulkRegistration.BackgroundImage")));
            this.btnBulkRegistration.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnBulkRegistration.BackgroundSize = 0;
            this.btnBulkRegistration.DisabledImage = null;
            this.btnBulkRegistration.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnBulkRegistration.EnabledImage = null;
            this.btnBulkRegistration.FillColor = System.Drawing.Color.Transparent;
            this.btnBulkRegistration.FillColor2 = System.Drawing.Color.Transparent;
            this.btnBulkRegistration.FlatAppearance.BorderSize = 0;
            this.btnBulkRegistration.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.Folder;
            this.btnBulkRegistration.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnBulkRegistration.Location = new System.Drawing.Point(143, 2);
            this.btnBulkRegistration.Margin = new System.Windows.Forms.Padding(5, 6, 5, 6);
            this.btnBulkRegistration.Name = "btnBulkRegistration";
            this.btnBulkRegistration.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnBulkRegistration.Size = new System.Drawing.Size(198, 30);
            this.btnBulkRegistration.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnBulkRegistration.TabIndex = 65;
            this.btnBulkRegistration.Text = "||3Dモデル一括登録||";
            this.btnBulkRegistration.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnBulkRegistration.UseVisualStyleBackColor = true;
            this.btnBulkRegistration.Click += new System.EventHandler(this.btnBulkRegistration_Click);
            // 
            // btnPartsInfoImport
            // 
            this.btnPartsInfoImport.AutoSize = true;
            this.btnPartsInfoImport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnPartsInfoImport.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPartsInfoImport.BackgroundImage")));
            this.btnPartsInfoImport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPartsInfoImport.BackgroundSize = 0;
            this.btnPartsInfoImport.DisabledImage = null;
            this.btnPartsInfoImport.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnPartsInfoImport.EnabledImage = null;
            this.btnPartsInfoImport.FillColor = System.Drawing.Color.Transparent;
            this.btnPartsInfoImport.FillColor2 = System.Drawing.Color.Transparent;
            this.btnPartsInfoImport.FlatAppearance.BorderSize = 0;
            this.btnPartsInfoImport.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.Excel20;
            this.btnPartsInfoImport.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnPartsInfoImport.Location = new System.Drawing.Point(341, 2);
            this.btnPartsInfoImport.Margin = new System.Windows.Forms.Padding(5, 6, 5, 6);
            this.btnPartsInfoImport.Name = "btnPartsInfoImport";
            this.btnPartsInfoImport.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnPartsInfoImport.Size = new System.Drawing.Size(210, 30);
            this.btnPartsInfoImport.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnPartsInfoImport.TabIndex = 66;
            this.btnPartsInfoImport.Text = "||材質、名称インポート||";
            this.btnPartsInfoImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnPartsInfoImport.UseVisualStyleBackColor = true;
            this.btnPartsInfoImport.Click += new System.EventHandler(this.btnPartsInfoImport_Click);
            // 
            // PartsDatabaseForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1264, 681);
            this.ConfigTitle = "||品番一覧||";
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "PartsDatabaseForm";
            this.Text = "||部品3DモデルDB||";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.PartsDatabaseForm_FormClosed);
            this.Load += new System.EventHandler(this.PartsDatabaseForm_Load);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.Controls.SetChildIndex(this.pnlMain, 0);
            this.pnlConfig.ResumeLayout(false);
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlPartsDataList.ResumeLayout(false);
            this.pnlPartsDataList.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDataList)).EndInit();
            this.linerPanel6.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.pnlPartsInfo.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.pnl3DPreview.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.vpl3)).EndInit();
            this.panel5.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.pnlPartsList.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvPartsNames)).EndInit();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.cmsCell.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel pnl3DPreview;
        private System.Windows.Forms.Panel pnlPartsDataList;
        private EvlaTix.KMLib.Controls.KmSplitter kmSplitter2;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvPartsNames;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label lblPartsNum;
        private System.Windows.Forms.Label label2;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvDataList;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.TextBox txtFilter;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPartsName;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel pnlPartsList;
        private EvlaTix.KMLib.Controls.Km3DViewpointLayout vpl3;
        private System.Windows.Forms.ToolTip toolTip;
        private System.Windows.Forms.Label lblNoData;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.KmCheckBox chkClipEnabled;
        private EvlaTix.KMLib.Controls.KmButton btnExcel;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmTag;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMcTags;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcess;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private EvlaTix.KMLib.Controls.KmButton btnProcessEnd;
        private EvlaTix.KMLib.Controls.KmButton btnProcessStart;
        private EvlaTix.KMLib.Controls.KmButton btnEdit;
        private EvlaTix.KMLib.Controls.KmButton btnDelete;
        private EvlaTix.KMLib.Controls.KmButton btnUp;
        private System.Windows.Forms.ContextMenuStrip cmsCell;
        private System.Windows.Forms.ToolStripMenuItem tsmiProcessStart;
        private System.Windows.Forms.ToolStripMenuItem tsmiProcessEnd;
        private EvlaTix.KMLib.Controls.KmButton btnBulkRegistration;
        private EvlaTix.KMLib.Controls.KmButton btnDownload;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblMate;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label lblPartsName;
        private System.Windows.Forms.Label label4;
        private EvlaTix.KMLib.Controls.KmButton btnEditPartsInfo;
        private EvlaTix.KMLib.Controls.KmButton btnPartsInfoImport;
        private System.Windows.Forms.Panel pnlPartsInfo;
    }
}
