namespace EvlaTix.IpcExcelLinkage
{
    public partial class IpcExcelLinkageForm
    {
        private void InitializeComponentPart5()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(IpcExcelLinkageForm));
            this.pnlMcSearch.Size = new System.Drawing.Size(312, 92);
            this.pnlMcSearch.TabIndex = 78;
            this.pnlMcSearch.Text = "||設備||";
            this.pnlMcSearch.TitleCheckBoxVisible = true;
            this.pnlMcSearch.TitleChecked = true;
            //
            // pnlMcSelect
            // 
            this.pnlMcSelect.Controls.Add(this.btnMcSelect);
            this.pnlMcSelect.Controls.Add(this.labelSelectedMc);
            this.pnlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSelect.Location = new System.Drawing.Point(10, 32);
            this.pnlMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMcSelect.Name = "pnlMcSelect";
            this.pnlMcSelect.Size = new System.Drawing.Size(302, 60);
            this.pnlMcSelect.TabIndex = 3;
            this.pnlMcSelect.Visible = false;
            // 
            // btnMcSelect
            // 
            this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
            this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSelect.BackgroundSize = 0;
            this.btnMcSelect.DisabledImage = null;
            this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnMcSelect.EnabledImage = null;
            this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMcSelect.FlatAppearance.BorderSize = 0;
            this.btnMcSelect.Location = new System.Drawing.Point(142, 30);
            this.btnMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Size = new System.Drawing.Size(160, 30);
            this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Custom;
            this.btnMcSelect.TabIndex = 0;
            this.btnMcSelect.Text = "||設備選択||";
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
            // 
            // labelSelectedMc
            // 
            this.labelSelectedMc.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelSelectedMc.Location = new System.Drawing.Point(0, 0);
            this.labelSelectedMc.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.labelSelectedMc.Name = "labelSelectedMc";
            this.labelSelectedMc.Size = new System.Drawing.Size(302, 30);
            this.labelSelectedMc.TabIndex = 3;
            this.labelSelectedMc.Text = "||選択設備名||";
            this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelSelectedMc.DoubleClick += new System.EventHandler(this.labelSelectedMc_DoubleClick);
            // 
            // pnlAggregateUnit
            // 
            this.pnlAggregateUnit.AutoSize = true;
            this.pnlAggregateUnit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlAggregateUnit.Controls.Add(this.rbMonthly);
            this.pnlAggregateUnit.Controls.Add(this.rbWeekly);
            this.pnlAggregateUnit.Controls.Add(this.rbDaily);
            this.pnlAggregateUnit.Controls.Add(this.rb15Min);
            this.pnlAggregateUnit.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAggregateUnit.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAggregateUnit.Location = new System.Drawing.Point(6, 325);
            this.pnlAggregateUnit.Margin = new System.Windows.Forms.Padding(0);
            this.pnlAggregateUnit.Name = "pnlAggregateUnit";
            this.pnlAggregateUnit.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlAggregateUnit.Size = new System.Drawing.Size(312, 152);
            this.pnlAggregateUnit.TabIndex = 73;
            this.pnlAggregateUnit.Text = "||集計単位||";
            this.pnlAggregateUnit.TitleCheckBoxVisible = false;
            this.pnlAggregateUnit.TitleChecked = true;
            //
            // rbMonthly
            // 
            this.rbMonthly.Dock = System.Windows.Forms.DockStyle.Top;
            this.rbMonthly.Location = new System.Drawing.Point(10, 122);
            this.rbMonthly.Name = "rbMonthly";
            this.rbMonthly.Size = new System.Drawing.Size(302, 30);
            this.rbMonthly.TabIndex = 9;
            this.rbMonthly.TabStop = true;
            this.rbMonthly.Text = "||月次||";
            this.rbMonthly.UseVisualStyleBackColor = true;
            this.rbMonthly.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // rbWeekly
            // 
            this.rbWeekly.Dock = System.Windows.Forms.DockStyle.Top;
            this.rbWeekly.Location = new System.Drawing.Point(10, 92);
            this.rbWeekly.Name = "rbWeekly";
            this.rbWeekly.Size = new System.Drawing.Size(302, 30);
            this.rbWeekly.TabIndex = 0;
            this.rbWeekly.TabStop = true;
            this.rbWeekly.Text = "||週次||";
            this.rbWeekly.UseVisualStyleBackColor = true;
            this.rbWeekly.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // rbDaily
            // 
            this.rbDaily.Dock = System.Windows.Forms.DockStyle.Top;
            this.rbDaily.Location = new System.Drawing.Point(10, 62);
            this.rbDaily.Name = "rbDaily";
            this.rbDaily.Size = new System.Drawing.Size(302, 30);
            this.rbDaily.TabIndex = 1;
            this.rbDaily.TabStop = true;
            this.rbDaily.Text = "||日次||";
            this.rbDaily.UseVisualStyleBackColor = true;
            this.rbDaily.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // rb15Min
            // 
            this.rb15Min.Dock = System.Windows.Forms.DockStyle.Top;
            this.rb15Min.Location = new System.Drawing.Point(10, 32);
            this.rb15Min.Name = "rb15Min";
            this.rb15Min.Size = new System.Drawing.Size(302, 30);
            this.rb15Min.TabIndex = 15;
            this.rb15Min.TabStop = true;
            this.rb15Min.Text = "||15分毎||";
            this.rb15Min.UseVisualStyleBackColor = true;
            this.rb15Min.CheckedChanged += new System.EventHandler(this.ctl_Change);
            //
            // sortColumnCtrl
            // 
            this.sortColumnCtrl.Ascending = true;
            this.sortColumnCtrl.AutoSize = true;
            this.sortColumnCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.sortColumnCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.sortColumnCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.sortColumnCtrl.Location = new System.Drawing.Point(6, 175);
            this.sortColumnCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.sortColumnCtrl.Name = "sortColumnCtrl";
            this.sortColumnCtrl.Padding = new System.Windows.Forms.Padding(9, 30, 0, 0);
            this.sortColumnCtrl.PropertyName = "";
            this.sortColumnCtrl.Size = new System.Drawing.Size(312, 150);
            this.sortColumnCtrl.TabIndex = 70;
            this.sortColumnCtrl.Text = "||ソート列||";
            this.sortColumnCtrl.TitleCheckBoxVisible = false;
            this.sortColumnCtrl.TitleChecked = true;
            //
            // dateRangeCtrl
            // 
            this.dateRangeCtrl.AutoSize = true;
            this.dateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.dateRangeCtrl.CustomFormat = "";
            this.dateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.dateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dateRangeCtrl.Location = new System.Drawing.Point(6, 69);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2023, 12, 5, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 6, 12, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(312, 106);
            this.dateRangeCtrl.TabIndex = 71;
            this.dateRangeCtrl.Text = "||期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            //
            // pnlMessageType
            //
            this.pnlMessageType.AutoSize = true;
            this.pnlMessageType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMessageType.Controls.Add(this.cboMessageType);
            this.pnlMessageType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMessageType.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMessageType.Location = new System.Drawing.Point(6, 6);
            this.pnlMessageType.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMessageType.Name = "pnlMessageType";
            this.pnlMessageType.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMessageType.Size = new System.Drawing.Size(312, 63);
            this.pnlMessageType.TabIndex = 72;
            this.pnlMessageType.Text = "||履歴種||";
            this.pnlMessageType.TitleCheckBoxVisible = false;
            this.pnlMessageType.TitleChecked = true;
            //
            // cboMessageType
            // 
            this.cboMessageType.Dock = System.Windows.Forms.DockStyle.Top;
            this.cboMessageType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboMessageType.FormattingEnabled = true;
            this.cboMessageType.Location = new System.Drawing.Point(10, 32);
            this.cboMessageType.Name = "cboMessageType";
            this.cboMessageType.Size = new System.Drawing.Size(302, 31);
            this.cboMessageType.TabIndex = 5;
            this.cboMessageType.SelectedIndexChanged += new System.EventHandler(this.cboMessageType_SelectedIndexChanged);
            //
            // processNameSelectCtrl
            // 
            this.processNameSelectCtrl.AutoSize = true;
            this.processNameSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.processNameSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.processNameSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.processNameSelectCtrl.Location = new System.Drawing.Point(6, 1883);
            this.processNameSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.processNameSelectCtrl.Name = "processNameSelectCtrl";
            this.processNameSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.processNameSelectCtrl.Size = new System.Drawing.Size(312, 92);
            this.processNameSelectCtrl.SubText = "";
            this.processNameSelectCtrl.TabIndex = 82;
            this.processNameSelectCtrl.Text = "||工程名||";
            this.processNameSelectCtrl.TitleCheckBoxVisible = true;
            this.processNameSelectCtrl.TitleChecked = true;
            //
            // productionPlanIdSelectCtrl
            // 
            this.productionPlanIdSelectCtrl.AutoSize = true;
            this.productionPlanIdSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.productionPlanIdSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.productionPlanIdSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.productionPlanIdSelectCtrl.Location = new System.Drawing.Point(6, 4109);
            this.productionPlanIdSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.productionPlanIdSelectCtrl.Name = "productionPlanIdSelectCtrl";
            this.productionPlanIdSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.productionPlanIdSelectCtrl.Size = new System.Drawing.Size(312, 92);
            this.productionPlanIdSelectCtrl.SubText = "";
            this.productionPlanIdSelectCtrl.TabIndex = 82;
            this.productionPlanIdSelectCtrl.Text = "||生産計画ID||";
            this.productionPlanIdSelectCtrl.TitleCheckBoxVisible = true;
            this.productionPlanIdSelectCtrl.TitleChecked = true;
            //
            // selectHeadTypeCtrl
            // 
            this.selectHeadTypeCtrl.AutoSize = true;
            this.selectHeadTypeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.selectHeadTypeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.selectHeadTypeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.selectHeadTypeCtrl.Location = new System.Drawing.Point(6, 4986);
            this.selectHeadTypeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.selectHeadTypeCtrl.Name = "selectHeadTypeCtrl";
            this.selectHeadTypeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.selectHeadTypeCtrl.Size = new System.Drawing.Size(312, 32);
            this.selectHeadTypeCtrl.TabIndex = 16;
            this.selectHeadTypeCtrl.Text = "||ソリッド/チップ交換式/先端交換式||";
            this.selectHeadTypeCtrl.TitleCheckBoxVisible = true;
            this.selectHeadTypeCtrl.TitleChecked = false;
            //
            // selectToolMajorTypeCtrl
            // 
            this.selectToolMajorTypeCtrl.AutoSize = true;
            this.selectToolMajorTypeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.selectToolMajorTypeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.selectToolMajorTypeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.selectToolMajorTypeCtrl.Location = new System.Drawing.Point(6, 4890);
            this.selectToolMajorTypeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.selectToolMajorTypeCtrl.Name = "selectToolMajorTypeCtrl";
            this.selectToolMajorTypeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.selectToolMajorTypeCtrl.Size = new System.Drawing.Size(312, 32);
            this.selectToolMajorTypeCtrl.TabIndex = 17;
            this.selectToolMajorTypeCtrl.Text = "||工具カテゴリ大分類||";
            this.selectToolMajorTypeCtrl.TitleCheckBoxVisible = true;
            this.selectToolMajorTypeCtrl.TitleChecked = false;
            //
            // selectToolMinorTypeCtrl
            // 
            this.selectToolMinorTypeCtrl.AutoSize = true;
            this.selectToolMinorTypeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.selectToolMinorTypeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.selectToolMinorTypeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.selectToolMinorTypeCtrl.Location = new System.Drawing.Point(6, 4922);
            this.selectToolMinorTypeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.selectToolMinorTypeCtrl.Name = "selectToolMinorTypeCtrl";
            this.selectToolMinorTypeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.selectToolMinorTypeCtrl.Size = new System.Drawing.Size(312, 32);
            this.selectToolMinorTypeCtrl.TabIndex = 16;
            this.selectToolMinorTypeCtrl.Text = "||工具カテゴリ小分類||";
            this.selectToolMinorTypeCtrl.TitleCheckBoxVisible = true;
            this.selectToolMinorTypeCtrl.TitleChecked = false;
            //
            // selectToolMaterialCtrl
            // 
            this.selectToolMaterialCtrl.AutoSize = true;
            this.selectToolMaterialCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.selectToolMaterialCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.selectToolMaterialCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.selectToolMaterialCtrl.Location = new System.Drawing.Point(6, 4954);
            this.selectToolMaterialCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.selectToolMaterialCtrl.Name = "selectToolMaterialCtrl";
            this.selectToolMaterialCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.selectToolMaterialCtrl.Size = new System.Drawing.Size(312, 32);
            this.selectToolMaterialCtrl.TabIndex = 85;
            this.selectToolMaterialCtrl.Text = "||工具材質||";
            this.selectToolMaterialCtrl.TitleCheckBoxVisible = true;
            this.selectToolMaterialCtrl.TitleChecked = false;
            //
            // twoPrevProcessCtrl
            // 
            this.twoPrevProcessCtrl.AutoSize = true;
            this.twoPrevProcessCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.twoPrevProcessCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.twoPrevProcessCtrl.Location = new System.Drawing.Point(6, 4670);
            this.twoPrevProcessCtrl.Margin = new System.Windows.Forms.Padding(28, 19, 28, 19);
            this.twoPrevProcessCtrl.MinimumSize = new System.Drawing.Size(200, 0);
            this.twoPrevProcessCtrl.Name = "twoPrevProcessCtrl";
            this.twoPrevProcessCtrl.Size = new System.Drawing.Size(312, 188);
            this.twoPrevProcessCtrl.TabIndex = 84;
            this.twoPrevProcessCtrl.Text = "||2個前の工程||";
            this.twoPrevProcessCtrl.CtlChange += new System.EventHandler(this.ctl_Change);
            // 
            // nextProcessCtrl
            // 
            this.nextProcessCtrl.AutoSize = true;
            this.nextProcessCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.nextProcessCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.nextProcessCtrl.Location = new System.Drawing.Point(6, 4482);
            this.nextProcessCtrl.Margin = new System.Windows.Forms.Padding(28, 19, 28, 19);
            this.nextProcessCtrl.MinimumSize = new System.Drawing.Size(200, 0);
            this.nextProcessCtrl.Name = "nextProcessCtrl";
            this.nextProcessCtrl.Size = new System.Drawing.Size(312, 188);
            this.nextProcessCtrl.TabIndex = 15;
            this.nextProcessCtrl.Text = "||直後の工程||";
            this.nextProcessCtrl.CtlChange += new System.EventHandler(this.ctl_Change);
            // 
            // prevProcessCtrl
            // 
            this.prevProcessCtrl.AutoSize = true;
            this.prevProcessCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.prevProcessCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.prevProcessCtrl.Location = new System.Drawing.Point(6, 4294);
            this.prevProcessCtrl.Margin = new System.Windows.Forms.Padding(28, 19, 28, 19);
            this.prevProcessCtrl.MinimumSize = new System.Drawing.Size(200, 0);
            this.prevProcessCtrl.Name = "prevProcessCtrl";
            this.prevProcessCtrl.Size = new System.Drawing.Size(312, 188);
            this.prevProcessCtrl.TabIndex = 83;
            this.prevProcessCtrl.Text = "||直前の工程||";
            this.prevProcessCtrl.CtlChange += new System.EventHandler(this.ctl_Change);
            // 
            // EqTypeCtrl
            // 
            this.EqTypeCtrl.AutoSize = true;
            this.EqTypeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.EqTypeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.EqTypeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.EqTypeCtrl.Location = new System.Drawing.Point(6, 5018);
            this.EqTypeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.EqTypeCtrl.Name = "EqTypeCtrl";
            this.EqTypeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.EqTypeCtrl.Size = new System.Drawing.Size(312, 32);
            this.EqTypeCtrl.TabIndex = 15;
            this.EqTypeCtrl.Text = "||設備タイプ||";
            this.EqTypeCtrl.TitleCheckBoxVisible = true;
            this.EqTypeCtrl.TitleChecked = false;
            //
            // usedToolSelectCtrl
            // 
            this.usedToolSelectCtrl.AutoSize = true;
            this.usedToolSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.usedToolSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.usedToolSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.usedToolSelectCtrl.Location = new System.Drawing.Point(6, 5050);
            this.usedToolSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.usedToolSelectCtrl.Name = "usedToolSelectCtrl";
            this.usedToolSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.usedToolSelectCtrl.Size = new System.Drawing.Size(312, 32);
            this.usedToolSelectCtrl.TabIndex = 87;
            this.usedToolSelectCtrl.Text = "||使用済み工具||";
            this.usedToolSelectCtrl.TitleCheckBoxVisible = true;
            this.usedToolSelectCtrl.TitleChecked = false;
            this.usedToolSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
            //
            // aiAlarmResultPanel
            // 
            this.aiAlarmResultPanel.AutoSize = true;
            this.aiAlarmResultPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.aiAlarmResultPanel.Controls.Add(this.aiAlarmResultBool);
            this.aiAlarmResultPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.aiAlarmResultPanel.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.aiAlarmResultPanel.Location = new System.Drawing.Point(6, 4201);
            this.aiAlarmResultPanel.Margin = new System.Windows.Forms.Padding(0);
            this.aiAlarmResultPanel.Name = "aiAlarmResultPanel";
            this.aiAlarmResultPanel.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.aiAlarmResultPanel.Size = new System.Drawing.Size(312, 93);
            this.aiAlarmResultPanel.TabIndex = 15;
            this.aiAlarmResultPanel.Text = "||判定結果||";
            this.aiAlarmResultPanel.TitleCheckBoxVisible = true;
            this.aiAlarmResultPanel.TitleChecked = true;
            this.aiAlarmResultPanel.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_Change);
            this.aiAlarmResultBool.Dock = System.Windows.Forms.DockStyle.Top;
            this.aiAlarmResultBool.FalseText = "||異常検知のみ||";
            this.aiAlarmResultBool.IsVertical = true;
            this.aiAlarmResultBool.Location = new System.Drawing.Point(10, 32);
            this.aiAlarmResultBool.Name = "aiAlarmResultBool";
            this.aiAlarmResultBool.ReversArrange = true;
            this.aiAlarmResultBool.Size = new System.Drawing.Size(302, 61);
            this.aiAlarmResultBool.Style = Ralvero.Common.UI.BoolBoxStyle.Combo;
            this.aiAlarmResultBool.TabIndex = 15;
            this.aiAlarmResultBool.TrueText = "||全部||";
            this.aiAlarmResultBool.Value = true;
            this.aiAlarmResultBool.ValueChanged += new System.EventHandler(this.ctl_Change);
            //
            // ctrlToolModelNoSelect
            // 
            this.ctrlToolModelNoSelect.AutoSize = true;
            this.ctrlToolModelNoSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlToolModelNoSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlToolModelNoSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlToolModelNoSelect.Location = new System.Drawing.Point(6, 5082);
            this.ctrlToolModelNoSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlToolModelNoSelect.Name = "ctrlToolModelNoSelect";
            this.ctrlToolModelNoSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlToolModelNoSelect.Size = new System.Drawing.Size(312, 32);
            this.ctrlToolModelNoSelect.SubText = "";
            this.ctrlToolModelNoSelect.TabIndex = 88;
            this.ctrlToolModelNoSelect.Text = "||工具型番||";
            this.ctrlToolModelNoSelect.TitleCheckBoxVisible = true;
            this.ctrlToolModelNoSelect.TitleChecked = false;
            this.ctrlToolModelNoSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
            //
            // ctrlToolHolderNoSelect
            // 
            this.ctrlToolHolderNoSelect.AutoSize = true;
            this.ctrlToolHolderNoSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlToolHolderNoSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlToolHolderNoSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlToolHolderNoSelect.Location = new System.Drawing.Point(6, 5114);
            this.ctrlToolHolderNoSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlToolHolderNoSelect.Name = "ctrlToolHolderNoSelect";
            this.ctrlToolHolderNoSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlToolHolderNoSelect.Size = new System.Drawing.Size(312, 32);
            this.ctrlToolHolderNoSelect.SubText = "";
            this.ctrlToolHolderNoSelect.TabIndex = 89;
            this.ctrlToolHolderNoSelect.Text = "||ホルダー型番||";
            this.ctrlToolHolderNoSelect.TitleCheckBoxVisible = true;
            this.ctrlToolHolderNoSelect.TitleChecked = false;
            this.ctrlToolHolderNoSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
            //
            // ctrlToolArborNoSelect
            // 
            this.ctrlToolArborNoSelect.AutoSize = true;
            this.ctrlToolArborNoSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlToolArborNoSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlToolArborNoSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlToolArborNoSelect.Location = new System.Drawing.Point(6, 5146);
            this.ctrlToolArborNoSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlToolArborNoSelect.Name = "ctrlToolArborNoSelect";
            this.ctrlToolArborNoSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlToolArborNoSelect.Size = new System.Drawing.Size(312, 32);
            this.ctrlToolArborNoSelect.SubText = "";
            this.ctrlToolArborNoSelect.TabIndex = 90;
            this.ctrlToolArborNoSelect.Text = "||アーバー型番||";
            this.ctrlToolArborNoSelect.TitleCheckBoxVisible = true;
            this.ctrlToolArborNoSelect.TitleChecked = false;
            this.ctrlToolArborNoSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
            //
            // robotBaseBRangeCtrl
            // 
            this.robotBaseBRangeCtrl.AutoSize = true;
            this.robotBaseBRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.robotBaseBRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.robotBaseBRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.robotBaseBRangeCtrl.LengthUnit = EvlaTix.KMV.Controls.CheckableMinMaxErPanel.RangeConfigLengthUnitType.E1;
            this.robotBaseBRangeCtrl.Location = new System.Drawing.Point(6, 3091);
            this.robotBaseBRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.robotBaseBRangeCtrl.Name = "robotBaseBRangeCtrl";
            this.robotBaseBRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.robotBaseBRangeCtrl.Prefix = "-";
            this.robotBaseBRangeCtrl.Size = new System.Drawing.Size(312, 106);
            this.robotBaseBRangeCtrl.TabIndex = 76;
            this.robotBaseBRangeCtrl.Text = "||ロボットベースB||";
            this.robotBaseBRangeCtrl.TitleCheckBoxVisible = true;
            this.robotBaseBRangeCtrl.TitleChecked = true;
            this.robotBaseBRangeCtrl.UnitStr = "||度||";
            //
            // weldingWeightRangeCtrl
            // 
            this.weldingWeightRangeCtrl.AutoSize = true;
            this.weldingWeightRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.weldingWeightRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.weldingWeightRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.weldingWeightRangeCtrl.LengthUnit = EvlaTix.KMV.Controls.CheckableMinMaxErPanel.RangeConfigLengthUnitType.E1;
            this.weldingWeightRangeCtrl.Location = new System.Drawing.Point(6, 3197);
            this.weldingWeightRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.weldingWeightRangeCtrl.Name = "weldingWeightRangeCtrl";
            this.weldingWeightRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.weldingWeightRangeCtrl.Prefix = "";
            this.weldingWeightRangeCtrl.Size = new System.Drawing.Size(312, 106);
            this.weldingWeightRangeCtrl.TabIndex = 77;
            this.weldingWeightRangeCtrl.Text = "||理論溶着重量||";
            this.weldingWeightRangeCtrl.TitleCheckBoxVisible = true;
            this.weldingWeightRangeCtrl.TitleChecked = true;
            this.weldingWeightRangeCtrl.UnitStr = "g/min";
            //
            // legLengthRangeCtrl
            // 
            this.legLengthRangeCtrl.AutoSize = true;
            this.legLengthRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.legLengthRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.legLengthRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.legLengthRangeCtrl.LengthUnit = EvlaTix.KMV.Controls.CheckableMinMaxErPanel.RangeConfigLengthUnitType.E1;
            this.legLengthRangeCtrl.Location = new System.Drawing.Point(6, 3303);
            this.legLengthRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.legLengthRangeCtrl.Name = "legLengthRangeCtrl";
            this.legLengthRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.legLengthRangeCtrl.Prefix = "";
            this.legLengthRangeCtrl.Size = new System.Drawing.Size(312, 106);
            this.legLengthRangeCtrl.TabIndex = 78;
            this.legLengthRangeCtrl.Text = "||理論脚長||";
            this.legLengthRangeCtrl.TitleCheckBoxVisible = true;
            this.legLengthRangeCtrl.TitleChecked = true;
            this.legLengthRangeCtrl.UnitStr = "mm";
            //
            // chkModalGCodeSelect
            // 
            this.chkModalGCodeSelect.AutoSize = true;
            this.chkModalGCodeSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.chkModalGCodeSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkModalGCodeSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.chkModalGCodeSelect.Location = new System.Drawing.Point(6, 5178);
            this.chkModalGCodeSelect.Margin = new System.Windows.Forms.Padding(0);
            this.chkModalGCodeSelect.Name = "chkModalGCodeSelect";
            this.chkModalGCodeSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.chkModalGCodeSelect.Size = new System.Drawing.Size(312, 92);
            this.chkModalGCodeSelect.SubText = "";
            this.chkModalGCodeSelect.TabIndex = 91;
            this.chkModalGCodeSelect.Text = "||モーダルGコード||";
            this.chkModalGCodeSelect.TitleCheckBoxVisible = true;
            this.chkModalGCodeSelect.TitleChecked = true;
            this.chkModalGCodeSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
            //
            // pnlLearningResultNameSelect
            //
            this.pnlLearningResultNameSelect.AutoSize = true;
            this.pnlLearningResultNameSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlLearningResultNameSelect.Controls.Add(this.pnl1);
            this.pnlLearningResultNameSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLearningResultNameSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlLearningResultNameSelect.Location = new System.Drawing.Point(6, 477);
            this.pnlLearningResultNameSelect.Margin = new System.Windows.Forms.Padding(0);
            this.pnlLearningResultNameSelect.Name = "pnlLearningResultNameSelect";
            this.pnlLearningResultNameSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlLearningResultNameSelect.Size = new System.Drawing.Size(312, 92);
            this.pnlLearningResultNameSelect.TabIndex = 87;
            this.pnlLearningResultNameSelect.Text = "||学習結果名||";
            this.pnlLearningResultNameSelect.TitleCheckBoxVisible = true;
            this.pnlLearningResultNameSelect.TitleChecked = true;
            //
            // pnl1
            // 
            this.pnl1.Controls.Add(this.btnLearningResultNameSelect);
            this.pnl1.Controls.Add(this.lblLearningResultNameSelect);
            this.pnl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnl1.Location = new System.Drawing.Point(10, 32);
            this.pnl1.Margin = new System.Windows.Forms.Padding(4);
            this.pnl1.Name = "pnl1";
            this.pnl1.Size = new System.Drawing.Size(302, 60);
            this.pnl1.TabIndex = 22;
            // 
            // btnLearningResultNameSelect
            // 
            this.btnLearningResultNameSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnLearningResultNameSelect.BackgroundImage")));
            this.btnLearningResultNameSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnLearningResultNameSelect.BackgroundSize = 0;
            this.btnLearningResultNameSelect.DisabledImage = null;
            this.btnLearningResultNameSelect.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnLearningResultNameSelect.EnabledImage = null;
            this.btnLearningResultNameSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnLearningResultNameSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnLearningResultNameSelect.FlatAppearance.BorderSize = 0;
            this.btnLearningResultNameSelect.Location = new System.Drawing.Point(142, 30);
            this.btnLearningResultNameSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnLearningResultNameSelect.Name = "btnLearningResultNameSelect";
            this.btnLearningResultNameSelect.Size = new System.Drawing.Size(160, 30);
            this.btnLearningResultNameSelect.Style = Ralvero.Common.UI.ButtonStyle.Custom;
            this.btnLearningResultNameSelect.TabIndex = 2;
            this.btnLearningResultNameSelect.Text = "||学習結果名選択||";
            this.btnLearningResultNameSelect.UseVisualStyleBackColor = true;
            this.btnLearningResultNameSelect.Click += new System.EventHandler(this.btnLearningResultNameSelect_Click);
            // 
            // lblLearningResultNameSelect
            // 
            this.lblLearningResultNameSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblLearningResultNameSelect.Location = new System.Drawing.Point(0, 0);
            this.lblLearningResultNameSelect.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblLearningResultNameSelect.Name = "lblLearningResultNameSelect";
            this.lblLearningResultNameSelect.Size = new System.Drawing.Size(302, 30);
            this.lblLearningResultNameSelect.TabIndex = 6;
            this.lblLearningResultNameSelect.Text = "***";
            this.lblLearningResultNameSelect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            // btnToolWebSearch
            //
            this.btnToolWebSearch.BackgroundSize = 0;
            this.btnToolWebSearch.DisabledImage = null;
            this.btnToolWebSearch.EnabledImage = null;
            this.btnToolWebSearch.FillColor = System.Drawing.Color.Transparent;
            this.btnToolWebSearch.FillColor2 = System.Drawing.Color.Transparent;
            this.btnToolWebSearch.Location = new System.Drawing.Point(0, 0);
            this.btnToolWebSearch.Name = "btnToolWebSearch";
            this.btnToolWebSearch.Size = new System.Drawing.Size(75, 23);
            this.btnToolWebSearch.Style = Ralvero.Common.UI.ButtonStyle.Custom;
            this.btnToolWebSearch.TabIndex = 0;
            // 
            // IpcExcelLinkageForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(1184, 911);
            this.ConfigPanelWidth = 350;
            this.ConfigTitle = "||検索条件||";
            this.ConfigToolPanelHeight = 107;
            this.Margin = new System.Windows.Forms.Padding(4);
            this.Name = FormName;
            this.Text = "Excelデータ連携";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.IpcExcelLinkageForm_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.IpcExcelLinkageForm_FormClosed);
            this.Shown += new System.EventHandler(this.IpcExcelLinkageForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.pnlCuttingRoughness.ResumeLayout(false);
            this.pnlCuttingRoughness.PerformLayout();
            this.pnlCuttingRoughnessSelect.ResumeLayout(false);
            this.pnlCuttingRoughnessSelect.PerformLayout();
            this.panel45.ResumeLayout(false);
            this.panel45.PerformLayout();
            this.pnlToolId.ResumeLayout(false);
            this.pnlToolIdSearch.ResumeLayout(false);
            this.panel40.ResumeLayout(false);
            this.panel40.PerformLayout();
            this.pnlMainProgram.ResumeLayout(false);
            this.pnlMainProgramSearch.ResumeLayout(false);
            this.panel42.ResumeLayout(false);
            this.panel42.PerformLayout();
            this.pnlWorkPartsName.ResumeLayout(false);
            this.pnlWorkPartsNameSearch.ResumeLayout(false);
            this.panel38.ResumeLayout(false);
            this.panel38.PerformLayout();
            this.pnlWorkId.ResumeLayout(false);
            this.pnlWorkIdSearch.ResumeLayout(false);
            this.panel22.ResumeLayout(false);
            this.panel22.PerformLayout();
            this.pnlPauseFactor.ResumeLayout(false);
            this.pnlPauseFactorSearch.ResumeLayout(false);
            this.panel27.ResumeLayout(false);
            this.panel27.PerformLayout();
            this.pnlPcName.ResumeLayout(false);
            this.pnlPcNameSearch.ResumeLayout(false);
            this.panel24.ResumeLayout(false);
            this.panel24.PerformLayout();
            this.pnlAlarmContent.ResumeLayout(false);
            this.pnlAlarmContentSearch.ResumeLayout(false);
            this.panel20.ResumeLayout(false);
            this.panel20.PerformLayout();
            this.pnlAlarmNo.ResumeLayout(false);
            this.pnlAlarmNoSearch.ResumeLayout(false);
            this.panel16.ResumeLayout(false);
            this.panel16.PerformLayout();
            this.pnlHeatTreatment.ResumeLayout(false);
            this.pnlHeatTreatment.PerformLayout();
            this.pnlHeatTreatmentSelect.ResumeLayout(false);
            this.pnlHeatTreatmentSelect.PerformLayout();
            this.pnlHeatTreatmentLabel.ResumeLayout(false);
            this.pnlHeatTreatmentLabel.PerformLayout();
            this.pnlMaterial.ResumeLayout(false);
            this.pnlMaterialSelect.ResumeLayout(false);
            this.pnlMaterialLabel.ResumeLayout(false);
            this.pnlMaterialLabel.PerformLayout();
            this.pnlLubrication.ResumeLayout(false);
            this.pnlLubrication.PerformLayout();
            this.pnlLubricationSelect.ResumeLayout(false);
            this.pnlLubricationSelect.PerformLayout();
            this.pnlLubricationLabel.ResumeLayout(false);
            this.pnlLubricationLabel.PerformLayout();
            this.pnlGrid.ResumeLayout(false);
            this.pnlCutCondGraph.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.pnlWeldingPowerSupply.ResumeLayout(false);
            this.pnlWeldingPowerSupplySearch.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.pnlWireName.ResumeLayout(false);
            this.pnlWireNameSearch.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.pnlWireDiameter.ResumeLayout(false);
            this.pnlWireDiameter.PerformLayout();
            this.pnlWireDiameterSearch.ResumeLayout(false);
            this.pnlWireDiameterSearch.PerformLayout();
            this.panel7.ResumeLayout(false);
            this.panel7.PerformLayout();
            this.pnlGas.ResumeLayout(false);
            this.pnlGas.PerformLayout();
            this.pnlGasSearch.ResumeLayout(false);
            this.pnlGasSearch.PerformLayout();
            this.panel8.ResumeLayout(false);
            this.panel8.PerformLayout();
            this.pnlProtrudingLength.ResumeLayout(false);
            this.pnlProtrudingLength.PerformLayout();
            this.pnlProtrudingLengthSearch.ResumeLayout(false);
            this.pnlProtrudingLengthSearch.PerformLayout();
            this.panel9.ResumeLayout(false);
            this.panel9.PerformLayout();
            this.pnlTorchName.ResumeLayout(false);
            this.pnlTorchNameSearch.ResumeLayout(false);
            this.panel10.ResumeLayout(false);
            this.panel10.PerformLayout();
            this.pnlLabel.ResumeLayout(false);
            this.pnlLabelSearch.ResumeLayout(false);
            this.panel13.ResumeLayout(false);
            this.panel13.PerformLayout();
            this.pnlJointLabel.ResumeLayout(false);
            this.pnlJointLabelSearch.ResumeLayout(false);
            this.panel14.ResumeLayout(false);
            this.panel14.PerformLayout();
            this.pnlWireType.ResumeLayout(false);
            this.pnlWireType.PerformLayout();
            this.pnlWireTypeSearch.ResumeLayout(false);
            this.pnlWireTypeSearch.PerformLayout();
            this.panel19.ResumeLayout(false);
            this.panel19.PerformLayout();
            this.pnlMcSearch.ResumeLayout(false);
            this.pnlMcSearch.PerformLayout();
            this.pnlMcSelect.ResumeLayout(false);
            this.pnlAggregateUnit.ResumeLayout(false);
            this.pnlAggregateUnit.PerformLayout();
            this.pnlMessageType.ResumeLayout(false);
            this.pnlMessageType.PerformLayout();
            this.aiAlarmResultPanel.ResumeLayout(false);
            this.aiAlarmResultPanel.PerformLayout();
            this.pnlLearningResultNameSelect.ResumeLayout(false);
            this.pnlLearningResultNameSelect.PerformLayout();
            this.pnl1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
