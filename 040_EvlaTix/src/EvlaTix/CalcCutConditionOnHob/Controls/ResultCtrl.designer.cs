namespace EvlaTix.CalcCutConditionOnHob.Controls {
    partial class ResultCtrl {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
            GalleVio.SqlServerModel.LatestHobCuttingCondition latestHobCuttingCondition1 = new GalleVio.SqlServerModel.LatestHobCuttingCondition();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ResultCtrl));
            GalleVio.AzureDb.StandardCuttingCondition standardCuttingCondition1 = new GalleVio.AzureDb.StandardCuttingCondition();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            this.panel1 = new System.Windows.Forms.Panel();
            this.ctrlCondition = new EvlaTix.CalcCutConditionOnHob.Controls.ConditionValueCtrl();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.dgvSumResult = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmItemName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBefoValues = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAftValue = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmDummy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.ctrlFinishResult = new EvlaTix.CalcCutConditionOnHob.Controls.CalcResultGridCtrl();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.ctrlRoughResult = new EvlaTix.CalcCutConditionOnHob.Controls.CalcResultGridCtrl();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.panel6 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnOutResult = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.kmSplitter2 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.panel4 = new System.Windows.Forms.Panel();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.panel3 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.cboTargetConfig = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvSumResult)).BeginInit();
            this.panel6.SuspendLayout();
            ((System.Windows.Forms.Control)(this.linerPanel2)).SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel3.SuspendLayout();
            ((System.Windows.Forms.Control)(this.linerPanel1)).SuspendLayout();
            ((System.Windows.Forms.Control)(this)).SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Controls.Add(this.kmSplitter1);
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Controls.Add(this.panel3);
            this.pnlMain.Size = new System.Drawing.Size(1062, 1000);
            this.pnlMain.TabIndex = 1;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.ctrlCondition);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel1.Location = new System.Drawing.Point(712, 35);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(350, 965);
            this.panel1.TabIndex = 0;
            // 
            // ctrlCondition
            // 
            this.ctrlCondition.Config = null;
            this.ctrlCondition.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlCondition.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlCondition.Location = new System.Drawing.Point(0, 0);
            this.ctrlCondition.Name = "ctrlCondition";
            latestHobCuttingCondition1.AngleHeadEnabled = false;
            latestHobCuttingCondition1.ArborModelNo = null;
            latestHobCuttingCondition1.AverageResistance = null;
            latestHobCuttingCondition1.Building = "";
            latestHobCuttingCondition1.ChipDischargeEstValueSum = 0D;
            latestHobCuttingCondition1.Company = "";
            latestHobCuttingCondition1.ConnectionArborDia = 0D;
            latestHobCuttingCondition1.Country = "";
            latestHobCuttingCondition1.CutLength = null;
            latestHobCuttingCondition1.CutMarginEstValueAve = 0D;
            latestHobCuttingCondition1.CutRate = null;
            latestHobCuttingCondition1.CutterFeedRate = null;
            latestHobCuttingCondition1.CutterHeadMaker = 0;
            latestHobCuttingCondition1.CutterHeadModelNo = null;
            latestHobCuttingCondition1.CutterHeadType = null;
            latestHobCuttingCondition1.CutTime = null;
            latestHobCuttingCondition1.CuttingDepth = -1D;
            latestHobCuttingCondition1.CuttingLength = null;
            latestHobCuttingCondition1.CuttingRoughness = null;
            latestHobCuttingCondition1.DataAttributeStr = "-1";
            latestHobCuttingCondition1.EquipmentName = "";
            latestHobCuttingCondition1.EquipmentType = "";
            latestHobCuttingCondition1.Factory = "";
            latestHobCuttingCondition1.FeedOverride = null;
            latestHobCuttingCondition1.FeedRate = null;
            latestHobCuttingCondition1.FinishingAllowance = -1D;
            latestHobCuttingCondition1.FinishingCuttingCutterTemp = -1;
            latestHobCuttingCondition1.FinishingCuttingDepthAp = -1D;
            latestHobCuttingCondition1.FinishingHobShift = -1D;
            latestHobCuttingCondition1.FMmMin = null;
            latestHobCuttingCondition1.FMmRev = null;
            latestHobCuttingCondition1.G9495 = "";
            latestHobCuttingCondition1.GuId = "2f31e24a-e760-452f-8550-d87c4e7d3359";
            latestHobCuttingCondition1.HeatTreatmentSymbol = null;
            latestHobCuttingCondition1.HobCutterNum = -1;
            latestHobCuttingCondition1.HobOuterDiameter = -1D;
            latestHobCuttingCondition1.HobThreads = -1;
            latestHobCuttingCondition1.HolderModelNo = null;
            latestHobCuttingCondition1.ImpPotential = 0D;
            latestHobCuttingCondition1.LeadAngle = -1D;
            latestHobCuttingCondition1.LifeCount = null;
            latestHobCuttingCondition1.LifeTime = null;
            latestHobCuttingCondition1.LineName = "";
            latestHobCuttingCondition1.LubricationPresence = null;
            latestHobCuttingCondition1.MainAxisOverride = null;
            latestHobCuttingCondition1.MainPrgName = null;
            latestHobCuttingCondition1.MainProgramName = null;
            latestHobCuttingCondition1.Material = null;
            latestHobCuttingCondition1.MaxAxisRev = null;
            latestHobCuttingCondition1.MaxFeedRate = null;
            latestHobCuttingCondition1.McId = "";
            latestHobCuttingCondition1.MeasCutRate = null;
            latestHobCuttingCondition1.MeasCutterFeedRate = null;
            latestHobCuttingCondition1.MeasFeedRate = null;
            latestHobCuttingCondition1.MeasRoundFeedRate = null;
            latestHobCuttingCondition1.MeasToolRev = null;
            latestHobCuttingCondition1.MeasWorkRev = null;
            latestHobCuttingCondition1.ModalF = null;
            latestHobCuttingCondition1.ModalGCodeList = ((System.Collections.Generic.List<string>)(resources.GetObject("latestHobCuttingCondition1.ModalGCodeList")));
            latestHobCuttingCondition1.ModalGCodeStr = "";
            latestHobCuttingCondition1.ModalS = null;
            latestHobCuttingCondition1.Module = -1D;
            latestHobCuttingCondition1.NCUnit = "";
            latestHobCuttingCondition1.PartsNum = null;
            latestHobCuttingCondition1.PotentialAirCut = 0D;
            latestHobCuttingCondition1.PressureAngle = -1D;
            latestHobCuttingCondition1.PrgRow = null;
            latestHobCuttingCondition1.ProcessBeginDate = new System.DateTime(((long)(0)));
            latestHobCuttingCondition1.ProcessingDiameterMax = null;
            latestHobCuttingCondition1.ProcessingDiameterMin = null;
            latestHobCuttingCondition1.ProcessName = null;
            latestHobCuttingCondition1.RealCutTime = 0D;
            latestHobCuttingCondition1.RoughCuttingCutterTemp = -1;
            latestHobCuttingCondition1.RoughCuttingDepthAp = -1D;
            latestHobCuttingCondition1.RoundFeedRate = null;
            latestHobCuttingCondition1.SecondToothWidth = -1D;
            latestHobCuttingCondition1.SetLengthPerDia = null;
            latestHobCuttingCondition1.SMPerMin = null;
            latestHobCuttingCondition1.SRpm = null;
            latestHobCuttingCondition1.StandardCCCreateDate = new System.DateTimeOffset(new System.DateTime(2000, 1, 1, 0, 0, 0, 0), new System.TimeSpan(0L));
            latestHobCuttingCondition1.StandardCCCreateDateForXml = "2000-01-01T00:00:00.0000000+00:00";
            latestHobCuttingCondition1.StandardCCCreator = "";
            latestHobCuttingCondition1.StandardCutSpeed = -1D;
            standardCuttingCondition1.CreateCompany = null;
            standardCuttingCondition1.CutSpeed = -1D;
            standardCuttingCondition1.CutterHeadMaker = -1;
            standardCuttingCondition1.CutterHeadModelNo = "";
            standardCuttingCondition1.CutterHeadType = 0;
            standardCuttingCondition1.CutterHeadTypeEnum = GalleVio.ToolHeadType.キツ刃タイプ;
            standardCuttingCondition1.CuttingRoughness = -1;
            standardCuttingCondition1.CuttingRoughnessType = GalleVio.ProcessType.INVALID;
            standardCuttingCondition1.ID = "d01258a6-9f36-42f8-a8d3-5a64e77f1057";
            standardCuttingCondition1.Length_DiaMax = 0D;
            standardCuttingCondition1.MmPerRev = -1D;
            standardCuttingCondition1.MmPerTooth = -1D;
            standardCuttingCondition1.OperationUser = "";
            standardCuttingCondition1.ToolCategory = -1;
            standardCuttingCondition1.ToolChipMaker = -1;
            standardCuttingCondition1.ToolDiaMax = 0D;
            standardCuttingCondition1.ToolDiaMin = 0D;
            standardCuttingCondition1.ToolModelNo = "";
            standardCuttingCondition1.ToolName = "";
            standardCuttingCondition1.ToolSubcategory = -1;
            standardCuttingCondition1.ToolSubstrate = -1;
            standardCuttingCondition1.UpdateDate = new System.DateTimeOffset(new System.DateTime(2001, 1, 1, 0, 0, 0, 0), new System.TimeSpan(0L));
            standardCuttingCondition1.WorkMaterial = -1;
            latestHobCuttingCondition1.StandardCuttingCondition = standardCuttingCondition1;
            latestHobCuttingCondition1.StandardFeedPerCutter = -1D;
            latestHobCuttingCondition1.StandardFeedPerRev = -1D;
            latestHobCuttingCondition1.StandardFeedRate = -1D;
            latestHobCuttingCondition1.StandardRpm = -1D;
            latestHobCuttingCondition1.StCutterHeadMaker = -1;
            latestHobCuttingCondition1.StCutterHeadModelNo = "";
            latestHobCuttingCondition1.StCutterHeadType = 0;
            latestHobCuttingCondition1.StCuttingRoughness = -1;
            latestHobCuttingCondition1.StLength_DiaMax = 0D;
            latestHobCuttingCondition1.StToolCategory = -1;
            latestHobCuttingCondition1.StToolChipMaker = -1;
            latestHobCuttingCondition1.StToolDiaMax = 0D;
            latestHobCuttingCondition1.StToolDiaMin = 0D;
            latestHobCuttingCondition1.StToolModelNo = "";
            latestHobCuttingCondition1.StToolName = "";
            latestHobCuttingCondition1.StToolSubcategory = -1;
            latestHobCuttingCondition1.StToolSubstrate = -1;
            latestHobCuttingCondition1.StWorkMaterial = -1;
            latestHobCuttingCondition1.SubPrgName = null;
            latestHobCuttingCondition1.SumCutForceDist = 0D;
            latestHobCuttingCondition1.ToolAxisRev = null;
            latestHobCuttingCondition1.ToolCategory = 0;
            latestHobCuttingCondition1.ToolChipMaker = 0;
            latestHobCuttingCondition1.ToolCutForceDistWhenEnd = 0D;
            latestHobCuttingCondition1.ToolCutForceWhenEnd = 0D;
            latestHobCuttingCondition1.ToolId = null;
            latestHobCuttingCondition1.ToolIsHNo = false;
            latestHobCuttingCondition1.ToolModelNo = null;
            latestHobCuttingCondition1.ToolName = null;
            latestHobCuttingCondition1.ToolNo = null;
            latestHobCuttingCondition1.ToolSubcategory = 0;
            latestHobCuttingCondition1.ToolSubstrate = 0;
            latestHobCuttingCondition1.ToothWidth = -1D;
            latestHobCuttingCondition1.UpdateDate = new System.DateTime(((long)(0)));
            latestHobCuttingCondition1.WorkAxisRev = null;
            latestHobCuttingCondition1.WorkId = null;
            latestHobCuttingCondition1.WorkOuterDiameter = -1D;
            latestHobCuttingCondition1.WorkPartsName = null;
            latestHobCuttingCondition1.WorkPartsNo = null;
            latestHobCuttingCondition1.WorkTeethNum = -1;
            this.ctrlCondition.RowCondition = latestHobCuttingCondition1;
            this.ctrlCondition.Seq = null;
            this.ctrlCondition.Size = new System.Drawing.Size(350, 965);
            this.ctrlCondition.TabIndex = 0;
            this.ctrlCondition.ViewOnlyMode = true;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.panel5);
            this.panel2.Controls.Add(this.panel6);
            this.panel2.Controls.Add(this.kmSplitter2);
            this.panel2.Controls.Add(this.panel4);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 35);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(702, 965);
            this.panel2.TabIndex = 1;
            // 
            // panel5
            // 
            this.panel5.AutoScroll = true;
            this.panel5.Controls.Add(this.dgvSumResult);
            this.panel5.Controls.Add(this.caption3);
            this.panel5.Controls.Add(this.ctrlFinishResult);
            this.panel5.Controls.Add(this.caption2);
            this.panel5.Controls.Add(this.ctrlRoughResult);
            this.panel5.Controls.Add(this.caption1);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel5.Location = new System.Drawing.Point(0, 309);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(702, 601);
            this.panel5.TabIndex = 2;
            // 
            // dgvSumResult
            // 
            this.dgvSumResult.AllowUserToAddRows = false;
            this.dgvSumResult.AllowUserToDeleteRows = false;
            this.dgvSumResult.AllowUserToResizeColumns = false;
            this.dgvSumResult.AllowUserToResizeRows = false;
            this.dgvSumResult.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvSumResult.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvSumResult.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvSumResult.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.dgvSumResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvSumResult.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmItemName,
            this.clmBefoValues,
            this.clmAftValue,
            this.clmDummy});
            this.dgvSumResult.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvSumResult.DoubleBuffered = true;
            this.dgvSumResult.HideSelection = true;
            this.dgvSumResult.Location = new System.Drawing.Point(0, 390);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.NotSpecified;
            this.dgvSumResult.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvSumResult.MultiSelect = false;
            this.dgvSumResult.Name = "dgvSumResult";
            this.dgvSumResult.ReadOnlyCellSkip = false;
            this.dgvSumResult.RowHeadersVisible = false;
            this.dgvSumResult.RowTemplate.Height = 25;
            this.dgvSumResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dgvSumResult.Size = new System.Drawing.Size(702, 61);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvSumResult.SortOption = dataGridViewSortOption1;
            this.dgvSumResult.TabIndex = 5;
            this.dgvSumResult.UseEditMenu = false;
            this.dgvSumResult.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Aero;
            // 
            // clmItemName
            // 
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.clmItemName.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmItemName.HeaderText = "";
            this.clmItemName.Name = "clmItemName";
            this.clmItemName.ReadOnly = true;
            this.clmItemName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmItemName.Width = 200;
            // 
            // clmBefoValues
            // 
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle3.Format = "0.00";
            this.clmBefoValues.DefaultCellStyle = dataGridViewCellStyle3;
            this.clmBefoValues.HeaderText = "||変更前||";
            this.clmBefoValues.Name = "clmBefoValues";
            this.clmBefoValues.ReadOnly = true;
            this.clmBefoValues.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmAftValue
            // 
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle4.Format = "0.00";
            this.clmAftValue.DefaultCellStyle = dataGridViewCellStyle4;
            this.clmAftValue.HeaderText = "||変更後||";
            this.clmAftValue.Name = "clmAftValue";
            this.clmAftValue.ReadOnly = true;
            this.clmAftValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmDummy
            // 
            this.clmDummy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmDummy.HeaderText = "";
            this.clmDummy.Name = "clmDummy";
            this.clmDummy.ReadOnly = true;
            this.clmDummy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 360);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(702, 30);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 4;
            this.caption3.TabStop = false;
            this.caption3.Text = "||合計||";
            // 
            // ctrlFinishResult
            // 
            this.ctrlFinishResult.AutoSize = true;
            this.ctrlFinishResult.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlFinishResult.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlFinishResult.Location = new System.Drawing.Point(0, 210);
            this.ctrlFinishResult.Name = "ctrlFinishResult";
            this.ctrlFinishResult.Size = new System.Drawing.Size(702, 150);
            this.ctrlFinishResult.TabIndex = 2;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 180);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(702, 30);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 3;
            this.caption2.TabStop = false;
            this.caption2.Text = "||仕上加工||";
            // 
            // ctrlRoughResult
            // 
            this.ctrlRoughResult.AutoSize = true;
            this.ctrlRoughResult.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlRoughResult.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlRoughResult.Location = new System.Drawing.Point(0, 30);
            this.ctrlRoughResult.Name = "ctrlRoughResult";
            this.ctrlRoughResult.Size = new System.Drawing.Size(702, 150);
            this.ctrlRoughResult.TabIndex = 1;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(702, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||荒加工||";
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.linerPanel2);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel6.Location = new System.Drawing.Point(0, 910);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(702, 55);
            this.panel6.TabIndex = 6;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnOutResult);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(702, 55);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnOutResult
            // 
            this.btnOutResult.BackColor = System.Drawing.Color.Transparent;
            this.btnOutResult.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnOutResult, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnOutResult.Image = null;
            this.btnOutResult.Location = new System.Drawing.Point(251, 3);
            this.btnOutResult.Name = "btnOutResult";
            this.btnOutResult.Size = new System.Drawing.Size(200, 49);
            this.btnOutResult.TabIndex = 0;
            this.btnOutResult.Text = "||出力||";
            this.linerPanel2.SetVerticalDock(this.btnOutResult, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnOutResult.Click += new System.EventHandler(this.btnOutResult_Click);
            // 
            // kmSplitter2
            // 
            this.kmSplitter2.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter2.CanExpand = false;
            this.kmSplitter2.Dock = System.Windows.Forms.DockStyle.Top;
            this.kmSplitter2.Location = new System.Drawing.Point(0, 299);
            this.kmSplitter2.MinSize = 0;
            this.kmSplitter2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter2.Name = "kmSplitter2";
            this.kmSplitter2.Size = new System.Drawing.Size(702, 10);
            this.kmSplitter2.TabIndex = 1;
            this.kmSplitter2.TabStop = false;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.graph);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(702, 299);
            this.panel4.TabIndex = 0;
            // 
            // graph
            // 
            this.graph.Aspect.View3D = false;
            // 
            // 
            // 
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Labels.Font.Size = 9;
            this.graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Bottom.Labels.Separation = 1;
            this.graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Bottom.Maximum = 100;
            this.graph.Axes.Bottom.MaximumOffset = 1;
            this.graph.Axes.Bottom.Minimum = 0;
            this.graph.Axes.Bottom.MinimumOffset = 1;
            this.graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.MinorTicks.Length = 1;
            this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.Ticks.Length = 3;
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            // 
            // 
            // 
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Labels.Font.Size = 9;
            this.graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Labels.Separation = 1;
            this.graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graph.Axes.Depth.Maximum = 100;
            this.graph.Axes.Depth.MaximumOffset = 1;
            this.graph.Axes.Depth.Minimum = 0;
            this.graph.Axes.Depth.MinimumOffset = 1;
            this.graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.MinorTicks.Length = 1;
            this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Depth.RelativePosition = 1D;
            this.graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.Ticks.Length = 3;
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            // 
            // 
            // 
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Labels.Font.Size = 9;
            this.graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Labels.Separation = 1;
            this.graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graph.Axes.DepthTop.Maximum = 100;
            this.graph.Axes.DepthTop.MaximumOffset = 1;
            this.graph.Axes.DepthTop.Minimum = 0;
            this.graph.Axes.DepthTop.MinimumOffset = 1;
            this.graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.MinorTicks.Length = 1;
            this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.Ticks.Length = 3;
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            // 
            // 
            // 
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Labels.Font.Size = 9;
            this.graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Labels.Separation = 1;
            this.graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Left.Maximum = 100;
            this.graph.Axes.Left.MaximumOffset = 1;
            this.graph.Axes.Left.Minimum = 0;
            this.graph.Axes.Left.MinimumOffset = 1;
            this.graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.MinorTicks.Length = 1;
            this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.Ticks.Length = 3;
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            // 
            // 
            // 
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Labels.Font.Size = 9;
            this.graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Labels.Separation = 1;
            this.graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Right.Maximum = 100;
            this.graph.Axes.Right.MaximumOffset = 1;
            this.graph.Axes.Right.Minimum = 0;
            this.graph.Axes.Right.MinimumOffset = 1;
            this.graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.MinorTicks.Length = 1;
            this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Right.RelativePosition = 1D;
            this.graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.Ticks.Length = 3;
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Title.Font.Size = 9;
            this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Visible = false;
            // 
            // 
            // 
            this.graph.Axes.Top.Automatic = false;
            this.graph.Axes.Top.AutomaticMaximum = false;
            this.graph.Axes.Top.AutomaticMinimum = false;
            this.graph.Axes.Top.AxisPen.Width = 1;
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Labels.Font.Size = 9;
            this.graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Labels.Separation = 1;
            this.graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Top.Maximum = 100;
            this.graph.Axes.Top.MaximumOffset = 1;
            this.graph.Axes.Top.Minimum = 0;
            this.graph.Axes.Top.MinimumOffset = 1;
            this.graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.MinorTicks.Length = 1;
            this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Top.RelativePosition = 1D;
            this.graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.Ticks.Length = 3;
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Title.Font.Size = 9;
            this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Visible = false;
            this.graph.BackColor = System.Drawing.Color.Transparent;
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.Double;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // 
            // 
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            // 
            // 
            // 
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            // 
            // 
            // 
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            // 
            // 
            // 
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 0);
            this.graph.Name = "graph";
            // 
            // 
            // 
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.graph.Panel.Brush.Gradient.Visible = false;
            this.graph.Panel.MarginBottom = 6D;
            this.graph.Panel.MarginLeft = 6D;
            this.graph.Panel.MarginRight = 6D;
            this.graph.Panel.MarginTop = 12D;
            this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph.Panel.Transparent = true;
            this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.graph.ShowPosLabel = false;
            this.graph.Size = new System.Drawing.Size(702, 299);
            // 
            // 
            // 
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            // 
            // 
            // 
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.TabIndex = 0;
            // 
            // 
            // 
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            // 
            // 
            // 
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            // 
            // 
            // 
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            // 
            // 
            // 
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graph.WheelZoomAllow = null;
            // 
            // 
            // 
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = false;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Right;
            this.kmSplitter1.Location = new System.Drawing.Point(702, 35);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(10, 965);
            this.kmSplitter1.TabIndex = 2;
            this.kmSplitter1.TabStop = false;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.linerPanel1);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.panel3.Size = new System.Drawing.Size(1062, 35);
            this.panel3.TabIndex = 0;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.cboTargetConfig);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Left;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(10, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(539, 35);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // cboTargetConfig
            // 
            this.cboTargetConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTargetConfig.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboTargetConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboTargetConfig.Location = new System.Drawing.Point(87, 5);
            this.cboTargetConfig.Name = "cboTargetConfig";
            this.cboTargetConfig.Size = new System.Drawing.Size(141, 24);
            this.cboTargetConfig.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.cboTargetConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboTargetConfig.SelectionChangeCommitted += new System.EventHandler(this.cboTargetConfig_SelectionChangeCommitted);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(87, 16);
            this.label1.TabIndex = 1;
            this.label1.Text = "||表示条件||";
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // ResultCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ResultCtrl";
            this.Size = new System.Drawing.Size(1162, 1000);
            this.pnlMain.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvSumResult)).EndInit();
            this.panel6.ResumeLayout(false);
            ((System.Windows.Forms.Control)(this.linerPanel2)).ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            ((System.Windows.Forms.Control)(this.linerPanel1)).ResumeLayout(false);
            ((System.Windows.Forms.Control)(this.linerPanel1)).PerformLayout();
            ((System.Windows.Forms.Control)(this)).ResumeLayout(false);

        }

        #endregion
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private KMLib.Controls.KmSplitter kmSplitter1;
        private ConditionValueCtrl ctrlCondition;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboTargetConfig;
        private System.Windows.Forms.Label label1;
        private KMLib.Controls.KmSplitter kmSplitter2;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.Caption caption3;
        private CalcResultGridCtrl ctrlFinishResult;
        private Ralvero.Common.UI.Caption caption2;
        private CalcResultGridCtrl ctrlRoughResult;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.TChartEx graph;
        private KMLib.Controls.KmDataGridView dgvSumResult;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private KMLib.Controls.PrimaryButton btnOutResult;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmItemName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBefoValues;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAftValue;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDummy;
    }
}
