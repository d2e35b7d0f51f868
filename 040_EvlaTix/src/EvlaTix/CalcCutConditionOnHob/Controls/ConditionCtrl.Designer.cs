namespace EvlaTix.CalcCutConditionOnHob.Controls
{
    partial class ConditionCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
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
        /// デザイナーサポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.graph = new EvlaTix.KMLib.CutResults.CutGraph();
            this.kmSplitter = new EvlaTix.KMLib.Controls.KmSplitter();
            this.panel5 = new System.Windows.Forms.Panel();
            this.ctrlPrg = new EvlaTix.KMLib.Controls.PrgCodeViewCtrl();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.panel2 = new System.Windows.Forms.Panel();
            GalleVio.SqlServerModel.LatestHobCuttingCondition latestHobCuttingCondition1 = new GalleVio.SqlServerModel.LatestHobCuttingCondition();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConditionCtrl));
            GalleVio.AzureDb.StandardCuttingCondition standardCuttingCondition1 = new GalleVio.AzureDb.StandardCuttingCondition();
            this.ctrlConfigValue = new EvlaTix.CalcCutConditionOnHob.Controls.ConditionValueCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel1.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.kmSplitter1);
            this.panel1.Controls.Add(this.panel2);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1039, 715);
            this.panel1.TabIndex = 0;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.panel4);
            this.panel3.Controls.Add(this.kmSplitter);
            this.panel3.Controls.Add(this.panel5);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(687, 715);
            this.panel3.TabIndex = 2;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.graph);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(687, 294);
            this.panel4.TabIndex = 1;
            // 
            // graph
            // 
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.EnableErrGraph = false;
            this.graph.EnableTimeChartGraph = true;
            this.graph.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.graph.GraphConfigEnabled = true;
            this.graph.GraphLengthUnit = GalleVio.Enums.LengthUnitType.mm;
            this.graph.IsMultiEqualize = false;
            this.graph.Location = new System.Drawing.Point(0, 0);
            this.graph.MaxLineEnabled = true;
            this.graph.MaxValue = 0D;
            this.graph.Name = "graph";
            this.graph.SeriesSettingConfigButtonVisible = true;
            this.graph.Size = new System.Drawing.Size(687, 294);
            this.graph.TabIndex = 0;
            this.graph.ToolNo = -1;
            this.graph.GraphClick += new System.EventHandler<EvlaTix.KMLib.CutResults.DateTimeEventArg>(this.graph_GraphClick);
            // 
            // kmSplitter
            // 
            this.kmSplitter.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter.CanExpand = false;
            this.kmSplitter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.kmSplitter.Location = new System.Drawing.Point(0, 294);
            this.kmSplitter.MinSize = 0;
            this.kmSplitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter.Name = "kmSplitter";
            this.kmSplitter.Size = new System.Drawing.Size(687, 10);
            this.kmSplitter.TabIndex = 0;
            this.kmSplitter.TabStop = false;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.ctrlPrg);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel5.Location = new System.Drawing.Point(0, 304);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(687, 411);
            this.panel5.TabIndex = 2;
            // 
            // ctrlPrg
            // 
            this.ctrlPrg.CodeSelectEnabled = true;
            this.ctrlPrg.DisableOffsetRangeSelect = true;
            this.ctrlPrg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlPrg.EnableMultiSelect = false;
            this.ctrlPrg.EnableSkipSelect = false;
            this.ctrlPrg.GetSpanVisibleFunc = null;
            this.ctrlPrg.Location = new System.Drawing.Point(0, 0);
            this.ctrlPrg.Name = "ctrlPrg";
            this.ctrlPrg.PgComboEnabled = true;
            this.ctrlPrg.SelectionChangedDisable = false;
            this.ctrlPrg.SeparatorColor = System.Drawing.SystemColors.Control;
            this.ctrlPrg.SeparatorWidth = 3;
            this.ctrlPrg.Size = new System.Drawing.Size(687, 411);
            this.ctrlPrg.TabIndex = 0;
            this.ctrlPrg.SelectionChange += new System.EventHandler(this.ctrlPrg_SelectionChange);
            this.ctrlPrg.HighLightChange += new System.EventHandler(this.ctrlPrg_HighLightChange);
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = false;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Right;
            this.kmSplitter1.Location = new System.Drawing.Point(687, 0);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(10, 715);
            this.kmSplitter1.TabIndex = 3;
            this.kmSplitter1.TabStop = false;
            // 
            // panel2
            // 
            this.panel2.AutoScroll = true;
            this.panel2.Controls.Add(this.ctrlConfigValue);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel2.Location = new System.Drawing.Point(697, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(342, 715);
            this.panel2.TabIndex = 1;
            // 
            // ctrlConfigValue
            // 
            this.ctrlConfigValue.Config = null;
            this.ctrlConfigValue.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlConfigValue.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlConfigValue.Location = new System.Drawing.Point(0, 0);
            this.ctrlConfigValue.Name = "ctrlConfigValue";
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
            latestHobCuttingCondition1.GuId = "81d6681e-d517-4886-a58d-300fc64cb3e6";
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
            latestHobCuttingCondition1.StandardCCCreateDate = new System.DateTimeOffset(2000, 1, 1, 0, 0, 0, 0, System.TimeSpan.Parse("00:00:00"));
            latestHobCuttingCondition1.StandardCCCreateDateForXml = "2000-01-01T00:00:00.0000000+00:00";
            latestHobCuttingCondition1.StandardCCCreator = "";
            latestHobCuttingCondition1.StandardCutSpeed = -1D;
            standardCuttingCondition1.CreateCompany = null;
            standardCuttingCondition1.CutSpeed = -1D;
            standardCuttingCondition1.CutterHeadMaker = -1;
            standardCuttingCondition1.CutterHeadModelNo = "";
            standardCuttingCondition1.CutterHeadType = 0;
            standardCuttingCondition1.CutterHeadTypeEnum = GalleVio.ToolHeadType.NotUse;
            standardCuttingCondition1.CuttingRoughness = -1;
            standardCuttingCondition1.CuttingRoughnessType = ((GalleVio.ProcessType)(-1));
            standardCuttingCondition1.ID = "a2067a73-65fd-46a5-b387-27b3507633a4";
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
            standardCuttingCondition1.UpdateDate = new System.DateTimeOffset(2001, 1, 1, 0, 0, 0, 0, System.TimeSpan.Parse("00:00:00"));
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
            this.ctrlConfigValue.RowCondition = latestHobCuttingCondition1;
            this.ctrlConfigValue.Seq = null;
            this.ctrlConfigValue.Size = new System.Drawing.Size(342, 715);
            this.ctrlConfigValue.TabIndex = 0;
            this.ctrlConfigValue.ViewOnlyMode = false;
            this.ctrlConfigValue.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrlConfigValue_CtlChange);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // ConditionCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "ConditionCtrl";
            this.Size = new System.Drawing.Size(1039, 715);
            this.Load += new System.EventHandler(this.ConditionCtrl_Load);
            this.panel1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private ConditionValueCtrl ctrlConfigValue;

        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
        private KMLib.CutResults.CutGraph graph;
        private KMLib.Controls.KmSplitter kmSplitter;
        private System.Windows.Forms.Panel panel5;
        private KMLib.Controls.PrgCodeViewCtrl ctrlPrg;
        private KMLib.Controls.KmSplitter kmSplitter1;
        private Ralvero.Common.UI.Editor editor;

    }
}
