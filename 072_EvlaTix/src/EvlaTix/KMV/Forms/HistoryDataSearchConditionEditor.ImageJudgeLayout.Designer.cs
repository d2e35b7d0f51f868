using Ralvero.Common.UI;
using EvlaTix.KMV.Controls;
namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// 履歴データ検索条件入力コントロールDesignerクラス
    /// </summary>
    public partial class HistoryDataSearchConditionEditor
        : ConfigCtlBase
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.ImageJudgeSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.AggregateSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.CraneInspectionSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.HobSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.ConsumableChangeSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.ProcessRecordSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.McIndicatorDataSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.PhotoSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.AiAlarmSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.AlarmSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.AnonymousCuttingConditionSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.CuttingChipsChangeSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.CuttingConditionSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.LatestCuttingConditionSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.LatestWeldingConditionSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.McPowerOnOffSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.MeasStartEndSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.ProcessPauseSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.ProcessStartSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.ProcessStopSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.ProductionVolumeSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.ToolingListSearchCondition>
        , IHistoryDataSearchConditionEditor<GalleVio.AzureDb.SearchConditions.WeldingConditionSearchCondition>
    {
        #region Designer 生成のコード

        #region コンポーネント デザイナ生成コード

        private void InitializeComponentPart6()
        {
            this.imageJudgeTypeSelectCtrl.Padding = new global::System.Windows.Forms.Padding(10, 32, 0, 0);
            this.imageJudgeTypeSelectCtrl.Size = new global::System.Drawing.Size(391, 32);
            this.imageJudgeTypeSelectCtrl.TabIndex = 16;
            this.imageJudgeTypeSelectCtrl.Text = "||画像判定タイプ||";
            this.imageJudgeTypeSelectCtrl.TitleCheckBoxVisible = true;
            this.imageJudgeTypeSelectCtrl.TitleChecked = true;
            // 
            // imageJudgeConfigNameSelectCtrl
            // 
            this.imageJudgeConfigNameSelectCtrl.AutoSize = true;
            this.imageJudgeConfigNameSelectCtrl.AutoSizeMode = global::System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.imageJudgeConfigNameSelectCtrl.Dock = global::System.Windows.Forms.DockStyle.Top;
            this.imageJudgeConfigNameSelectCtrl.Font = new global::System.Drawing.Font("MS UI Gothic", 11.25F, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.imageJudgeConfigNameSelectCtrl.Location = new global::System.Drawing.Point(0, 831);
            this.imageJudgeConfigNameSelectCtrl.Margin = new global::System.Windows.Forms.Padding(0);
            this.imageJudgeConfigNameSelectCtrl.Name = "imageJudgeConfigNameSelectCtrl";
            this.imageJudgeConfigNameSelectCtrl.Padding = new global::System.Windows.Forms.Padding(10, 32, 0, 0);
            this.imageJudgeConfigNameSelectCtrl.Size = new global::System.Drawing.Size(391, 92);
            this.imageJudgeConfigNameSelectCtrl.SubText = "";
            this.imageJudgeConfigNameSelectCtrl.TabIndex = 95;
            this.imageJudgeConfigNameSelectCtrl.Text = "||画像判定設定名||";
            this.imageJudgeConfigNameSelectCtrl.TitleCheckBoxVisible = true;
            this.imageJudgeConfigNameSelectCtrl.TitleChecked = true;
            // 
            // chkStopMCodeSelect
            // 
            this.chkStopMCodeSelect.AutoSize = true;
            this.chkStopMCodeSelect.AutoSizeMode = global::System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.chkStopMCodeSelect.Dock = global::System.Windows.Forms.DockStyle.Top;
            this.chkStopMCodeSelect.Font = new global::System.Drawing.Font("MS UI Gothic", 11.25F, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.chkStopMCodeSelect.Location = new global::System.Drawing.Point(0, 7164);
            this.chkStopMCodeSelect.Margin = new global::System.Windows.Forms.Padding(0);
            this.chkStopMCodeSelect.Name = "chkStopMCodeSelect";
            this.chkStopMCodeSelect.Padding = new global::System.Windows.Forms.Padding(10, 32, 0, 0);
            this.chkStopMCodeSelect.Size = new global::System.Drawing.Size(391, 92);
            this.chkStopMCodeSelect.SubText = "";
            this.chkStopMCodeSelect.TabIndex = 109;
            this.chkStopMCodeSelect.Text = "||停止時Mコード||";
            this.chkStopMCodeSelect.TitleCheckBoxVisible = true;
            this.chkStopMCodeSelect.TitleChecked = true;
            this.chkStopMCodeSelect.CtlChange += new global::System.EventHandler<global::Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
            // 
            // HistoryDataSearchConditionEditor
            // 
            this.AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.None;
            this.AutoSizeMode = global::System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.chkStopMCodeSelect);
            this.Controls.Add(this.consumableNameSelectCtrl);
            this.Controls.Add(this.DataNameSelectCtrl);
            this.Controls.Add(this.ctrlSecondToothWidth);
            this.Controls.Add(this.ctrlToothWidth);
            this.Controls.Add(this.ctrlWorkTeethNum);
            this.Controls.Add(this.ctrlWorkOuterDiameter);
            this.Controls.Add(this.ctrlLeadAngle);
            this.Controls.Add(this.ctrlHobThreads);
            this.Controls.Add(this.ctrlPressureAngle);
            this.Controls.Add(this.ctrlHobCutterNum);
            this.Controls.Add(this.ctrlHobOuterDiameter);
            this.Controls.Add(this.ctrlModule);
            this.Controls.Add(this.chkModalGCodeSelect);
            this.Controls.Add(this.ctrlToolArborNoSelect);
            this.Controls.Add(this.ctrlToolHolderNoSelect);
            this.Controls.Add(this.ctrlToolModelNoSelect);
            this.Controls.Add(this.usedToolSelectCtrl);
            this.Controls.Add(this.McTypeCtrl);
            this.Controls.Add(this.EqTypeCtrl);
            this.Controls.Add(this.selectHeadTypeCtrl);
            this.Controls.Add(this.selectToolMaterialCtrl);
            this.Controls.Add(this.selectToolMinorTypeCtrl);
            this.Controls.Add(this.selectToolMajorTypeCtrl);
            this.Controls.Add(this.selectToolMakerCtrl);
            this.Controls.Add(this.twoPrevProcessCtrl);
            this.Controls.Add(this.nextProcessCtrl);
            this.Controls.Add(this.prevProcessCtrl);
            this.Controls.Add(this.aiAlarmResultPanel);
            this.Controls.Add(this.productionPlanIdSelectCtrl);
            this.Controls.Add(this.sCtrlFMmRev);
            this.Controls.Add(this.sCtrlFMmMin);
            this.Controls.Add(this.sCtrlModalF);
            this.Controls.Add(this.ctrlG9495);
            this.Controls.Add(this.sCtrlSMPerMin);
            this.Controls.Add(this.sCtrlSRpm);
            this.Controls.Add(this.sCtrlModalS);
            this.Controls.Add(this.ctrlG9697);
            this.Controls.Add(this.legLengthRangeCtrl);
            this.Controls.Add(this.weldingWeightRangeCtrl);
            this.Controls.Add(this.robotBaseBRangeCtrl);
            this.Controls.Add(this.wireFeedRateRangeCtrl);
            this.Controls.Add(this.weldCurrentRangeCtrl);
            this.Controls.Add(this.pnlJointLabel);
            this.Controls.Add(this.pnlLabel);
            this.Controls.Add(this.pnlTorchName);
            this.Controls.Add(this.pnlProtrudingLength);
            this.Controls.Add(this.pnlGas);
            this.Controls.Add(this.pnlWireType);
            this.Controls.Add(this.pnlWireDiameter);
            this.Controls.Add(this.pnlWireName);
            this.Controls.Add(this.pnlWeldingPowerSupply);
            this.Controls.Add(this.pnlCuttingRoughness);
            this.Controls.Add(this.pnlToolId);
            this.Controls.Add(this.pnlMainProgram);
            this.Controls.Add(this.chkAlmAbnormality);
            this.Controls.Add(this.processNameSelectCtrl);
            this.Controls.Add(this.pnlWorkPartsName);
            this.Controls.Add(this.workPartsNoSelectCtrl);
            this.Controls.Add(this.pnlWorkId);
            this.Controls.Add(this.pnlPauseFactor);
            this.Controls.Add(this.pnlPcName);
            this.Controls.Add(this.pnlAlarmContent);
            this.Controls.Add(this.pnlAlarmNo);
            this.Controls.Add(this.DiaRangeCtrl);
            this.Controls.Add(this.pnlHeatTreatment);
            this.Controls.Add(this.pnlMaterial);
            this.Controls.Add(this.pnlLubrication);
            this.Controls.Add(this.toolTypeSelectCtrl);
            this.Controls.Add(this.toolNoSelectCtrl);
            this.Controls.Add(this.toolSelectCtrl);
            this.Controls.Add(this.isDriveRecorderSelectCtrl);
            this.Controls.Add(this.photoTimingSelectCtrl);
            this.Controls.Add(this.imageJudgeTypeSelectCtrl);
            this.Controls.Add(this.imageJudgeConfigNameSelectCtrl);
            this.Controls.Add(this.cameraNameSelectCtrl);
            this.Controls.Add(this.mcIndicatorNameSelectCtrl);
            this.Controls.Add(this.pnlMcSearch);
            this.Controls.Add(this.pnlLearningResultNameSelect);
            this.Controls.Add(this.pnlAggregateUnit);
            this.Controls.Add(this.sortColumnCtrl);
            this.Controls.Add(this.dateRangeCtrl);
            this.Controls.Add(this.pnlMessageType);
            this.Name = "HistoryDataSearchConditionEditor";
            this.Size = new global::System.Drawing.Size(391, 8000);
            this.Load += new global::System.EventHandler(this.HistoryDataSearchConditionEditor_Load);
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
            this.aiAlarmResultPanel.ResumeLayout(false);
            this.aiAlarmResultPanel.PerformLayout();
            this.isDriveRecorderSelectCtrl.ResumeLayout(false);
            this.isDriveRecorderSelectCtrl.PerformLayout();
            this.photoTimingSelectCtrl.ResumeLayout(false);
            this.photoTimingSelectCtrl.PerformLayout();
            this.pnlMcSearch.ResumeLayout(false);
            this.pnlMcSearch.PerformLayout();
            this.pnlMcSelect.ResumeLayout(false);
            this.pnlLearningResultNameSelect.ResumeLayout(false);
            this.pnlLearningResultNameSelect.PerformLayout();
            this.pnl1.ResumeLayout(false);
            this.pnlAggregateUnit.ResumeLayout(false);
            this.pnlAggregateUnit.PerformLayout();
            this.pnlMessageType.ResumeLayout(false);
            this.pnlMessageType.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion
        #endregion
    }
}
