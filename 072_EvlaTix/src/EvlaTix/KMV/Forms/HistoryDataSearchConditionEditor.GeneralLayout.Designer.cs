using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMV.Controls;

namespace EvlaTix.KMV.Forms
{
    partial class HistoryDataSearchConditionEditor
    {

        private void InitializeComponentPart5()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HistoryDataSearchConditionEditor));

            //
            // workPartsNoSelectCtrl
            // 
            this.workPartsNoSelectCtrl.Size = new System.Drawing.Size(391, 92);
            this.workPartsNoSelectCtrl.SubText = "";
            this.workPartsNoSelectCtrl.TabIndex = 81;
            this.workPartsNoSelectCtrl.Text = "||ワーク品番||";
            this.workPartsNoSelectCtrl.TitleCheckBoxVisible = true;
            this.workPartsNoSelectCtrl.TitleChecked = true;
            // 
            // DiaRangeCtrl
            // 
            this.DiaRangeCtrl.AutoSize = true;
            this.DiaRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.DiaRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.DiaRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.DiaRangeCtrl.LengthUnit = RangeConfigLengthUnitType.MilliMeter;
            this.DiaRangeCtrl.Location = new System.Drawing.Point(0, 1719);
            this.DiaRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.DiaRangeCtrl.Name = "DiaRangeCtrl";
            this.DiaRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.DiaRangeCtrl.Prefix = "";
            this.DiaRangeCtrl.Size = new System.Drawing.Size(391, 106);
            this.DiaRangeCtrl.TabIndex = 74;
            this.DiaRangeCtrl.Text = "||工具径||";
            this.DiaRangeCtrl.TitleCheckBoxVisible = true;
            this.DiaRangeCtrl.TitleChecked = true;
            this.DiaRangeCtrl.UnitStr = "mm";
            // 
            // toolTypeSelectCtrl
            // 
            this.toolTypeSelectCtrl.AutoSize = true;
            this.toolTypeSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.toolTypeSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.toolTypeSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.toolTypeSelectCtrl.Location = new System.Drawing.Point(0, 1431);
            this.toolTypeSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.toolTypeSelectCtrl.Name = "toolTypeSelectCtrl";
            this.toolTypeSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.toolTypeSelectCtrl.Size = new System.Drawing.Size(391, 92);
            this.toolTypeSelectCtrl.SubText = "";
            this.toolTypeSelectCtrl.TabIndex = 80;
            this.toolTypeSelectCtrl.Text = "||工具タイプ||";
            this.toolTypeSelectCtrl.TitleCheckBoxVisible = true;
            this.toolTypeSelectCtrl.TitleChecked = true;
            // 
            // toolNoSelectCtrl
            // 
            this.toolNoSelectCtrl.AutoSize = true;
            this.toolNoSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.toolNoSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.toolNoSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.toolNoSelectCtrl.Location = new System.Drawing.Point(0, 1339);
            this.toolNoSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.toolNoSelectCtrl.Name = "toolNoSelectCtrl";
            this.toolNoSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.toolNoSelectCtrl.Size = new System.Drawing.Size(391, 92);
            this.toolNoSelectCtrl.SubText = "";
            this.toolNoSelectCtrl.TabIndex = 79;
            this.toolNoSelectCtrl.Text = "||工具番号||";
            this.toolNoSelectCtrl.TitleCheckBoxVisible = true;
            this.toolNoSelectCtrl.TitleChecked = true;
            // 
            // toolSelectCtrl
            // 
            this.toolSelectCtrl.AutoSize = true;
            this.toolSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.toolSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.toolSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.toolSelectCtrl.Location = new System.Drawing.Point(0, 1247);
            this.toolSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.toolSelectCtrl.Name = "toolSelectCtrl";
            this.toolSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.toolSelectCtrl.Size = new System.Drawing.Size(391, 92);
            this.toolSelectCtrl.SubText = "";
            this.toolSelectCtrl.TabIndex = 77;
            this.toolSelectCtrl.Text = "||工具名称||";
            this.toolSelectCtrl.TitleCheckBoxVisible = true;
            this.toolSelectCtrl.TitleChecked = true;
            // 
            // isDriveRecorderSelectCtrl
            // 
            this.isDriveRecorderSelectCtrl.AutoSize = true;
            this.isDriveRecorderSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.isDriveRecorderSelectCtrl.Controls.Add(this.rbIsDriveRecorderFalse);
            this.isDriveRecorderSelectCtrl.Controls.Add(this.rbIsDriveRecorderTrue);
            this.isDriveRecorderSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.isDriveRecorderSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.isDriveRecorderSelectCtrl.Location = new System.Drawing.Point(0, 1155);
            this.isDriveRecorderSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.isDriveRecorderSelectCtrl.Name = "isDriveRecorderSelectCtrl";
            this.isDriveRecorderSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.isDriveRecorderSelectCtrl.Size = new System.Drawing.Size(391, 92);
            this.isDriveRecorderSelectCtrl.TabIndex = 94;
            this.isDriveRecorderSelectCtrl.Text = "||設備ドラレコ||";
            this.isDriveRecorderSelectCtrl.TitleCheckBoxVisible = true;
            this.isDriveRecorderSelectCtrl.TitleChecked = true;
            // 
            // rbIsDriveRecorderFalse
            // 
            this.rbIsDriveRecorderFalse.Dock = System.Windows.Forms.DockStyle.Top;
            this.rbIsDriveRecorderFalse.Location = new System.Drawing.Point(10, 62);
            this.rbIsDriveRecorderFalse.Name = "rbIsDriveRecorderFalse";
            this.rbIsDriveRecorderFalse.Size = new System.Drawing.Size(381, 30);
            this.rbIsDriveRecorderFalse.TabIndex = 16;
            this.rbIsDriveRecorderFalse.Text = "||無し||";
            this.rbIsDriveRecorderFalse.UseVisualStyleBackColor = true;
            // 
            // rbIsDriveRecorderTrue
            // 
            this.rbIsDriveRecorderTrue.Checked = true;
            this.rbIsDriveRecorderTrue.Dock = System.Windows.Forms.DockStyle.Top;
            this.rbIsDriveRecorderTrue.Location = new System.Drawing.Point(10, 32);
            this.rbIsDriveRecorderTrue.Name = "rbIsDriveRecorderTrue";
            this.rbIsDriveRecorderTrue.Size = new System.Drawing.Size(381, 30);
            this.rbIsDriveRecorderTrue.TabIndex = 15;
            this.rbIsDriveRecorderTrue.TabStop = true;
            this.rbIsDriveRecorderTrue.Text = "||有り||";
            this.rbIsDriveRecorderTrue.UseVisualStyleBackColor = true;
            // 
            // photoTimingSelectCtrl
            // 
            this.photoTimingSelectCtrl.AutoSize = true;
            this.photoTimingSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.photoTimingSelectCtrl.Controls.Add(this.chkWhenDataChangedEnabled);
            this.photoTimingSelectCtrl.Controls.Add(this.chkWhenAiAlarmEnabled);
            this.photoTimingSelectCtrl.Controls.Add(this.chkWhenAlarmEnabled);
            this.photoTimingSelectCtrl.Controls.Add(this.chkWhenPauseEnabled);
            this.photoTimingSelectCtrl.Controls.Add(this.chkWhenProcessEndEnabled);
            this.photoTimingSelectCtrl.Controls.Add(this.chkWhenMacroChangedEnabled);
            this.photoTimingSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.photoTimingSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.photoTimingSelectCtrl.Location = new System.Drawing.Point(0, 955);
            this.photoTimingSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.photoTimingSelectCtrl.Name = "photoTimingSelectCtrl";
            this.photoTimingSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.photoTimingSelectCtrl.Size = new System.Drawing.Size(391, 200);
            this.photoTimingSelectCtrl.TabIndex = 95;
            this.photoTimingSelectCtrl.Text = "||撮影タイミング||";
            this.photoTimingSelectCtrl.TitleCheckBoxVisible = true;
            this.photoTimingSelectCtrl.TitleChecked = true;
            this.chkWhenMacroChangedEnabled.BackgroundImage = (System.Drawing.Image)(resources.GetObject("chkWhenMacroChangedEnabled.BackgroundImage"));
            this.chkWhenMacroChangedEnabled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWhenMacroChangedEnabled.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkWhenMacroChangedEnabled.FillColor = System.Drawing.Color.Transparent;
            this.chkWhenMacroChangedEnabled.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWhenMacroChangedEnabled.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkWhenMacroChangedEnabled.Location = new System.Drawing.Point(10, 32);
            this.chkWhenMacroChangedEnabled.Margin = new System.Windows.Forms.Padding(4);
            this.chkWhenMacroChangedEnabled.Name = "chkWhenMacroChangedEnabled";
            this.chkWhenMacroChangedEnabled.PressColorRate = 80;
            this.chkWhenMacroChangedEnabled.Size = new System.Drawing.Size(381, 28);
            this.chkWhenMacroChangedEnabled.Style = ButtonStyle.Custom;
            this.chkWhenMacroChangedEnabled.TabIndex = 9;
            this.chkWhenMacroChangedEnabled.Text = "||マクロ変数変化時||";
            this.chkWhenMacroChangedEnabled.UseVisualStyleBackColor = true;
            this.chkWhenProcessEndEnabled.BackgroundImage = (System.Drawing.Image)(resources.GetObject("chkWhenProcessEndEnabled.BackgroundImage"));
            this.chkWhenProcessEndEnabled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWhenProcessEndEnabled.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkWhenProcessEndEnabled.FillColor = System.Drawing.Color.Transparent;
            this.chkWhenProcessEndEnabled.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWhenProcessEndEnabled.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkWhenProcessEndEnabled.Location = new System.Drawing.Point(10, 60);
            this.chkWhenProcessEndEnabled.Margin = new System.Windows.Forms.Padding(4);
            this.chkWhenProcessEndEnabled.Name = "chkWhenProcessEndEnabled";
            this.chkWhenProcessEndEnabled.PressColorRate = 80;
            this.chkWhenProcessEndEnabled.Size = new System.Drawing.Size(381, 28);
            this.chkWhenProcessEndEnabled.Style = ButtonStyle.Custom;
            this.chkWhenProcessEndEnabled.TabIndex = 13;
            this.chkWhenProcessEndEnabled.Text = "||工程完了時||";
            this.chkWhenProcessEndEnabled.UseVisualStyleBackColor = true;
            this.chkWhenPauseEnabled.BackgroundImage = (System.Drawing.Image)(resources.GetObject("chkWhenPauseEnabled.BackgroundImage"));
            this.chkWhenPauseEnabled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWhenPauseEnabled.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkWhenPauseEnabled.FillColor = System.Drawing.Color.Transparent;
            this.chkWhenPauseEnabled.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWhenPauseEnabled.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkWhenPauseEnabled.Location = new System.Drawing.Point(10, 88);
            this.chkWhenPauseEnabled.Margin = new System.Windows.Forms.Padding(4);
            this.chkWhenPauseEnabled.Name = "chkWhenPauseEnabled";
            this.chkWhenPauseEnabled.PressColorRate = 80;
            this.chkWhenPauseEnabled.Size = new System.Drawing.Size(381, 28);
            this.chkWhenPauseEnabled.Style = ButtonStyle.Custom;
            this.chkWhenPauseEnabled.TabIndex = 12;
            this.chkWhenPauseEnabled.Text = "||工程内一時停止時||";
            this.chkWhenPauseEnabled.UseVisualStyleBackColor = true;
            this.chkWhenAlarmEnabled.BackgroundImage = (System.Drawing.Image)(resources.GetObject("chkWhenAlarmEnabled.BackgroundImage"));
            this.chkWhenAlarmEnabled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWhenAlarmEnabled.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkWhenAlarmEnabled.FillColor = System.Drawing.Color.Transparent;
            this.chkWhenAlarmEnabled.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWhenAlarmEnabled.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkWhenAlarmEnabled.Location = new System.Drawing.Point(10, 116);
            this.chkWhenAlarmEnabled.Margin = new System.Windows.Forms.Padding(4);
            this.chkWhenAlarmEnabled.Name = "chkWhenAlarmEnabled";
            this.chkWhenAlarmEnabled.PressColorRate = 80;
            this.chkWhenAlarmEnabled.Size = new System.Drawing.Size(381, 28);
            this.chkWhenAlarmEnabled.Style = ButtonStyle.Custom;
            this.chkWhenAlarmEnabled.TabIndex = 11;
            this.chkWhenAlarmEnabled.Text = "||アラーム時||";
            this.chkWhenAlarmEnabled.UseVisualStyleBackColor = true;
            this.chkWhenAiAlarmEnabled.BackgroundImage = (System.Drawing.Image)(resources.GetObject("chkWhenAiAlarmEnabled.BackgroundImage"));
            this.chkWhenAiAlarmEnabled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWhenAiAlarmEnabled.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkWhenAiAlarmEnabled.FillColor = System.Drawing.Color.Transparent;
            this.chkWhenAiAlarmEnabled.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWhenAiAlarmEnabled.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkWhenAiAlarmEnabled.Location = new System.Drawing.Point(10, 144);
            this.chkWhenAiAlarmEnabled.Margin = new System.Windows.Forms.Padding(4);
            this.chkWhenAiAlarmEnabled.Name = "chkWhenAiAlarmEnabled";
            this.chkWhenAiAlarmEnabled.PressColorRate = 80;
            this.chkWhenAiAlarmEnabled.Size = new System.Drawing.Size(381, 28);
            this.chkWhenAiAlarmEnabled.Style = ButtonStyle.Custom;
            this.chkWhenAiAlarmEnabled.TabIndex = 10;
            this.chkWhenAiAlarmEnabled.Text = "||AI異常検知時||";
            this.chkWhenAiAlarmEnabled.UseVisualStyleBackColor = true;
            this.chkWhenDataChangedEnabled.BackgroundImage = (System.Drawing.Image)(resources.GetObject("chkWhenDataChangedEnabled.BackgroundImage"));
            this.chkWhenDataChangedEnabled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWhenDataChangedEnabled.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkWhenDataChangedEnabled.FillColor = System.Drawing.Color.Transparent;
            this.chkWhenDataChangedEnabled.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWhenDataChangedEnabled.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkWhenDataChangedEnabled.Location = new System.Drawing.Point(10, 172);
            this.chkWhenDataChangedEnabled.Margin = new System.Windows.Forms.Padding(4);
            this.chkWhenDataChangedEnabled.Name = "chkWhenDataChangedEnabled";
            this.chkWhenDataChangedEnabled.PressColorRate = 80;
            this.chkWhenDataChangedEnabled.Size = new System.Drawing.Size(381, 28);
            this.chkWhenDataChangedEnabled.Style = ButtonStyle.Custom;
            this.chkWhenDataChangedEnabled.TabIndex = 15;
            this.chkWhenDataChangedEnabled.Text = "||データ変化時||";
            this.chkWhenDataChangedEnabled.UseVisualStyleBackColor = true;
            // 
            // cameraNameSelectCtrl
            // 
            this.cameraNameSelectCtrl.AutoSize = true;
            this.cameraNameSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.cameraNameSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.cameraNameSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cameraNameSelectCtrl.Location = new System.Drawing.Point(0, 739);
            this.cameraNameSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.cameraNameSelectCtrl.Name = "cameraNameSelectCtrl";
            this.cameraNameSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.cameraNameSelectCtrl.Size = new System.Drawing.Size(391, 92);
            this.cameraNameSelectCtrl.SubText = "";
            this.cameraNameSelectCtrl.TabIndex = 93;
            this.cameraNameSelectCtrl.Text = "||カメラ名||";
            this.cameraNameSelectCtrl.TitleCheckBoxVisible = true;
            this.cameraNameSelectCtrl.TitleChecked = true;
            // 
            // pnlMcSearch
            // 
            this.pnlMcSearch.AutoSize = true;
            this.pnlMcSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMcSearch.Controls.Add(this.pnlMcSelect);
            this.pnlMcSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMcSearch.Location = new System.Drawing.Point(0, 555);
            this.pnlMcSearch.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMcSearch.Name = "pnlMcSearch";
            this.pnlMcSearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMcSearch.Size = new System.Drawing.Size(391, 92);
            this.pnlMcSearch.TabIndex = 78;
            this.pnlMcSearch.Text = "||設備||";
            this.pnlMcSearch.TitleCheckBoxVisible = true;
            this.pnlMcSearch.TitleChecked = true;
            this.pnlMcSelect.Controls.Add(this.btnMcSelect);
            this.pnlMcSelect.Controls.Add(this.labelSelectedMc);
            this.pnlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSelect.Location = new System.Drawing.Point(10, 32);
            this.pnlMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMcSelect.Name = "pnlMcSelect";
            this.pnlMcSelect.Size = new System.Drawing.Size(381, 60);
            this.pnlMcSelect.TabIndex = 3;
            this.pnlMcSelect.Visible = false;
            this.btnMcSelect.BackgroundImage = (System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage"));
            this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSelect.BackgroundSize = 0;
            this.btnMcSelect.DisabledImage = null;
            this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnMcSelect.EnabledImage = null;
            this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMcSelect.FlatAppearance.BorderSize = 0;
            this.btnMcSelect.Location = new System.Drawing.Point(221, 30);
            this.btnMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Size = new System.Drawing.Size(160, 30);
            this.btnMcSelect.Style = ButtonStyle.Custom;
            this.btnMcSelect.TabIndex = 0;
            this.btnMcSelect.Text = "||設備選択||";
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
            this.labelSelectedMc.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelSelectedMc.Location = new System.Drawing.Point(0, 0);
            this.labelSelectedMc.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.labelSelectedMc.Name = "labelSelectedMc";
            this.labelSelectedMc.Size = new System.Drawing.Size(381, 30);
            this.labelSelectedMc.TabIndex = 3;
            this.labelSelectedMc.Text = "||選択設備名||";
            this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelSelectedMc.DoubleClick += new System.EventHandler(this.labelSelectedMc_DoubleClick);
            // 
            // pnlLearningResultNameSelect
            // 
            this.pnlLearningResultNameSelect.AutoSize = true;
            this.pnlLearningResultNameSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlLearningResultNameSelect.Controls.Add(this.pnl1);
            this.pnlLearningResultNameSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLearningResultNameSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlLearningResultNameSelect.Location = new System.Drawing.Point(0, 463);
            this.pnlLearningResultNameSelect.Margin = new System.Windows.Forms.Padding(0);
            this.pnlLearningResultNameSelect.Name = "pnlLearningResultNameSelect";
            this.pnlLearningResultNameSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlLearningResultNameSelect.Size = new System.Drawing.Size(391, 92);
            this.pnlLearningResultNameSelect.TabIndex = 87;
            this.pnlLearningResultNameSelect.Text = "||学習結果名||";
            this.pnlLearningResultNameSelect.TitleCheckBoxVisible = true;
            this.pnlLearningResultNameSelect.TitleChecked = true;
            this.pnl1.Controls.Add(this.btnLearningResultNameSelect);
            this.pnl1.Controls.Add(this.lblLearningResultNameSelect);
            this.pnl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnl1.Location = new System.Drawing.Point(10, 32);
            this.pnl1.Margin = new System.Windows.Forms.Padding(4);
            this.pnl1.Name = "pnl1";
            this.pnl1.Size = new System.Drawing.Size(381, 60);
            this.pnl1.TabIndex = 22;
            this.btnLearningResultNameSelect.BackgroundImage = (System.Drawing.Image)(resources.GetObject("btnLearningResultNameSelect.BackgroundImage"));
            this.btnLearningResultNameSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnLearningResultNameSelect.BackgroundSize = 0;
            this.btnLearningResultNameSelect.DisabledImage = null;
            this.btnLearningResultNameSelect.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnLearningResultNameSelect.EnabledImage = null;
            this.btnLearningResultNameSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnLearningResultNameSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnLearningResultNameSelect.FlatAppearance.BorderSize = 0;
            this.btnLearningResultNameSelect.Location = new System.Drawing.Point(221, 30);
            this.btnLearningResultNameSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnLearningResultNameSelect.Name = "btnLearningResultNameSelect";
            this.btnLearningResultNameSelect.Size = new System.Drawing.Size(160, 30);
            this.btnLearningResultNameSelect.Style = ButtonStyle.Custom;
            this.btnLearningResultNameSelect.TabIndex = 2;
            this.btnLearningResultNameSelect.Text = "||学習結果名選択||";
            this.btnLearningResultNameSelect.UseVisualStyleBackColor = true;
            this.btnLearningResultNameSelect.Click += new System.EventHandler(this.btnLearningResultNameSelect_Click);
            this.lblLearningResultNameSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblLearningResultNameSelect.Location = new System.Drawing.Point(0, 0);
            this.lblLearningResultNameSelect.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblLearningResultNameSelect.Name = "lblLearningResultNameSelect";
            this.lblLearningResultNameSelect.Size = new System.Drawing.Size(381, 30);
            this.lblLearningResultNameSelect.TabIndex = 6;
            this.lblLearningResultNameSelect.Text = "***";
            this.lblLearningResultNameSelect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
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
            this.pnlAggregateUnit.Location = new System.Drawing.Point(0, 311);
            this.pnlAggregateUnit.Margin = new System.Windows.Forms.Padding(0);
            this.pnlAggregateUnit.Name = "pnlAggregateUnit";
            this.pnlAggregateUnit.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlAggregateUnit.Size = new System.Drawing.Size(391, 152);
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
            this.rbMonthly.Size = new System.Drawing.Size(381, 30);
            this.rbMonthly.TabIndex = 9;
            this.rbMonthly.TabStop = true;
            this.rbMonthly.Text = "||月次||";
            this.rbMonthly.UseVisualStyleBackColor = true;
            this.rbMonthly.CheckedChanged += new System.EventHandler(this.basicCtl_Change);
            // 
            // rbWeekly
            // 
            this.rbWeekly.Dock = System.Windows.Forms.DockStyle.Top;
            this.rbWeekly.Location = new System.Drawing.Point(10, 92);
            this.rbWeekly.Name = "rbWeekly";
            this.rbWeekly.Size = new System.Drawing.Size(381, 30);
            this.rbWeekly.TabIndex = 0;
            this.rbWeekly.TabStop = true;
            this.rbWeekly.Text = "||週次||";
            this.rbWeekly.UseVisualStyleBackColor = true;
            this.rbWeekly.CheckedChanged += new System.EventHandler(this.basicCtl_Change);
            // 
            // rbDaily
            // 
            this.rbDaily.Dock = System.Windows.Forms.DockStyle.Top;
            this.rbDaily.Location = new System.Drawing.Point(10, 62);
            this.rbDaily.Name = "rbDaily";
            this.rbDaily.Size = new System.Drawing.Size(381, 30);
            this.rbDaily.TabIndex = 1;
            this.rbDaily.TabStop = true;
            this.rbDaily.Text = "||日次||";
            this.rbDaily.UseVisualStyleBackColor = true;
            this.rbDaily.CheckedChanged += new System.EventHandler(this.basicCtl_Change);
            // 
            // rb15Min
            // 
            this.rb15Min.Dock = System.Windows.Forms.DockStyle.Top;
            this.rb15Min.Location = new System.Drawing.Point(10, 32);
            this.rb15Min.Name = "rb15Min";
            this.rb15Min.Size = new System.Drawing.Size(381, 30);
            this.rb15Min.TabIndex = 15;
            this.rb15Min.TabStop = true;
            this.rb15Min.Text = "||15分毎||";
            this.rb15Min.UseVisualStyleBackColor = true;
            this.rb15Min.CheckedChanged += new System.EventHandler(this.basicCtl_Change);
            // 
            // sortColumnCtrl
            // 
            this.sortColumnCtrl.Ascending = true;
            this.sortColumnCtrl.AutoSize = true;
            this.sortColumnCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.sortColumnCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.sortColumnCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.sortColumnCtrl.Location = new System.Drawing.Point(0, 161);
            this.sortColumnCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.sortColumnCtrl.Name = "sortColumnCtrl";
            this.sortColumnCtrl.Padding = new System.Windows.Forms.Padding(9, 30, 0, 0);
            this.sortColumnCtrl.PropertyName = "";
            this.sortColumnCtrl.Size = new System.Drawing.Size(391, 150);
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
            this.dateRangeCtrl.Location = new System.Drawing.Point(0, 55);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2026, 4, 13, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 6, 12, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(391, 106);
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
            this.pnlMessageType.Location = new System.Drawing.Point(0, 0);
            this.pnlMessageType.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMessageType.Name = "pnlMessageType";
            this.pnlMessageType.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMessageType.Size = new System.Drawing.Size(391, 55);
            this.pnlMessageType.TabIndex = 72;
            this.pnlMessageType.Text = "||メッセージ種||";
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
            this.cboMessageType.Size = new System.Drawing.Size(381, 23);
            this.cboMessageType.TabIndex = 5;
            this.cboMessageType.SelectedIndexChanged += new System.EventHandler(this.cboMessageType_SelectedIndexChanged);
            // 
            // ctrlHobThreads
            // 
            this.ctrlHobThreads.AutoSize = true;
            this.ctrlHobThreads.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlHobThreads.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlHobThreads.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlHobThreads.LengthUnit = RangeConfigLengthUnitType.MilliMeter;
            this.ctrlHobThreads.Location = new System.Drawing.Point(0, 6344);
            this.ctrlHobThreads.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlHobThreads.Name = "ctrlHobThreads";
            this.ctrlHobThreads.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlHobThreads.Prefix = "";
            this.ctrlHobThreads.Size = new System.Drawing.Size(391, 106);
            this.ctrlHobThreads.TabIndex = 100;
            this.ctrlHobThreads.Text = "||ホブ条数||";
            this.ctrlHobThreads.TitleCheckBoxVisible = true;
            this.ctrlHobThreads.TitleChecked = true;
            this.ctrlHobThreads.UnitStr = "";
            // 
            // ctrlLeadAngle
            // 
            this.ctrlLeadAngle.AutoSize = true;
            this.ctrlLeadAngle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlLeadAngle.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlLeadAngle.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlLeadAngle.LengthUnit = RangeConfigLengthUnitType.MilliMeter;
            this.ctrlLeadAngle.Location = new System.Drawing.Point(0, 6450);
            this.ctrlLeadAngle.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlLeadAngle.Name = "ctrlLeadAngle";
            this.ctrlLeadAngle.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlLeadAngle.Prefix = "";
            this.ctrlLeadAngle.Size = new System.Drawing.Size(391, 106);
            this.ctrlLeadAngle.TabIndex = 101;
            this.ctrlLeadAngle.Text = "||すすみ角[度]||";
            this.ctrlLeadAngle.TitleCheckBoxVisible = true;
            this.ctrlLeadAngle.TitleChecked = true;
            this.ctrlLeadAngle.UnitStr = "degree";
            // 
            // ctrlWorkOuterDiameter
            // 
            this.ctrlWorkOuterDiameter.AutoSize = true;
            this.ctrlWorkOuterDiameter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlWorkOuterDiameter.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlWorkOuterDiameter.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlWorkOuterDiameter.LengthUnit = RangeConfigLengthUnitType.MilliMeter;
            this.ctrlWorkOuterDiameter.Location = new System.Drawing.Point(0, 6556);
            this.ctrlWorkOuterDiameter.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlWorkOuterDiameter.Name = "ctrlWorkOuterDiameter";
            this.ctrlWorkOuterDiameter.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlWorkOuterDiameter.Prefix = "";
            this.ctrlWorkOuterDiameter.Size = new System.Drawing.Size(391, 106);
            this.ctrlWorkOuterDiameter.TabIndex = 102;
            this.ctrlWorkOuterDiameter.Text = "||ワーク外径[mm]||";
            this.ctrlWorkOuterDiameter.TitleCheckBoxVisible = true;
            this.ctrlWorkOuterDiameter.TitleChecked = true;
            this.ctrlWorkOuterDiameter.UnitStr = "mm";
            // 
            // ctrlWorkTeethNum
            // 
            this.ctrlWorkTeethNum.AutoSize = true;
            this.ctrlWorkTeethNum.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlWorkTeethNum.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlWorkTeethNum.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlWorkTeethNum.LengthUnit = RangeConfigLengthUnitType.MilliMeter;
            this.ctrlWorkTeethNum.Location = new System.Drawing.Point(0, 6662);
            this.ctrlWorkTeethNum.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlWorkTeethNum.Name = "ctrlWorkTeethNum";
            this.ctrlWorkTeethNum.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlWorkTeethNum.Prefix = "";
            this.ctrlWorkTeethNum.Size = new System.Drawing.Size(391, 106);
            this.ctrlWorkTeethNum.TabIndex = 103;
            this.ctrlWorkTeethNum.Text = "||ワーク歯数||";
            this.ctrlWorkTeethNum.TitleCheckBoxVisible = true;
            this.ctrlWorkTeethNum.TitleChecked = true;
            this.ctrlWorkTeethNum.UnitStr = "";
            // 
            // ctrlToothWidth
            // 
            this.ctrlToothWidth.AutoSize = true;
            this.ctrlToothWidth.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlToothWidth.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlToothWidth.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlToothWidth.LengthUnit = RangeConfigLengthUnitType.MilliMeter;
            this.ctrlToothWidth.Location = new System.Drawing.Point(0, 6768);
            this.ctrlToothWidth.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlToothWidth.Name = "ctrlToothWidth";
            this.ctrlToothWidth.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlToothWidth.Prefix = "";
            this.ctrlToothWidth.Size = new System.Drawing.Size(391, 106);
            this.ctrlToothWidth.TabIndex = 104;
            this.ctrlToothWidth.Text = "||ワーク歯幅[mm]||";
            this.ctrlToothWidth.TitleCheckBoxVisible = true;
            this.ctrlToothWidth.TitleChecked = true;
            this.ctrlToothWidth.UnitStr = "mm";
            // 
            // ctrlSecondToothWidth
            // 
            this.ctrlSecondToothWidth.AutoSize = true;
            this.ctrlSecondToothWidth.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlSecondToothWidth.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlSecondToothWidth.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlSecondToothWidth.LengthUnit = RangeConfigLengthUnitType.MilliMeter;
            this.ctrlSecondToothWidth.Location = new System.Drawing.Point(0, 6874);
            this.ctrlSecondToothWidth.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlSecondToothWidth.Name = "ctrlSecondToothWidth";
            this.ctrlSecondToothWidth.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlSecondToothWidth.Prefix = "";
            this.ctrlSecondToothWidth.Size = new System.Drawing.Size(391, 106);
            this.ctrlSecondToothWidth.TabIndex = 105;
            this.ctrlSecondToothWidth.Text = "||2段目歯幅[mm]||";
            this.ctrlSecondToothWidth.TitleCheckBoxVisible = true;
            this.ctrlSecondToothWidth.TitleChecked = true;
            this.ctrlSecondToothWidth.UnitStr = "mm";
            // 
            // DataNameSelectCtrl
            // 
            this.DataNameSelectCtrl.AutoSize = true;
            this.DataNameSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.DataNameSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.DataNameSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.DataNameSelectCtrl.Location = new System.Drawing.Point(0, 6980);
            this.DataNameSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.DataNameSelectCtrl.Name = "DataNameSelectCtrl";
            this.DataNameSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.DataNameSelectCtrl.Size = new System.Drawing.Size(391, 92);
            this.DataNameSelectCtrl.SubText = "";
            this.DataNameSelectCtrl.TabIndex = 106;
            this.DataNameSelectCtrl.Text = "||データ名称||";
            this.DataNameSelectCtrl.TitleCheckBoxVisible = true;
            this.DataNameSelectCtrl.TitleChecked = true;
            // 
            // mcIndicatorNameSelectCtrl
            // 
            this.mcIndicatorNameSelectCtrl.AutoSize = true;
            this.mcIndicatorNameSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcIndicatorNameSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcIndicatorNameSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcIndicatorNameSelectCtrl.Location = new System.Drawing.Point(0, 647);
            this.mcIndicatorNameSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.mcIndicatorNameSelectCtrl.Name = "mcIndicatorNameSelectCtrl";
            this.mcIndicatorNameSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.mcIndicatorNameSelectCtrl.Size = new System.Drawing.Size(391, 92);
            this.mcIndicatorNameSelectCtrl.SubText = "";
            this.mcIndicatorNameSelectCtrl.TabIndex = 94;
            this.mcIndicatorNameSelectCtrl.Text = "||管理指標名||";
            this.mcIndicatorNameSelectCtrl.TitleCheckBoxVisible = true;
            this.mcIndicatorNameSelectCtrl.TitleChecked = true;
            // 
            // McTypeCtrl
            // 
            this.McTypeCtrl.AutoSize = true;
            this.McTypeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.McTypeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.McTypeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.McTypeCtrl.Location = new System.Drawing.Point(0, 5668);
            this.McTypeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.McTypeCtrl.Name = "McTypeCtrl";
            this.McTypeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.McTypeCtrl.Size = new System.Drawing.Size(391, 32);
            this.McTypeCtrl.TabIndex = 107;
            this.McTypeCtrl.Text = "||設備詳細タイプ||";
            this.McTypeCtrl.TitleCheckBoxVisible = true;
            this.McTypeCtrl.TitleChecked = false;
            // 
            // consumableNameSelectCtrl
            // 
            this.consumableNameSelectCtrl.AutoSize = true;
            this.consumableNameSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.consumableNameSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.consumableNameSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.consumableNameSelectCtrl.Location = new System.Drawing.Point(0, 7072);
            this.consumableNameSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.consumableNameSelectCtrl.Name = "consumableNameSelectCtrl";
            this.consumableNameSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.consumableNameSelectCtrl.Size = new System.Drawing.Size(391, 92);
            this.consumableNameSelectCtrl.SubText = "";
            this.consumableNameSelectCtrl.TabIndex = 108;
            this.consumableNameSelectCtrl.Text = "||消耗品名||";
            this.consumableNameSelectCtrl.TitleCheckBoxVisible = true;
            this.consumableNameSelectCtrl.TitleChecked = true;
            // 
            // imageJudgeTypeSelectCtrl
            // 
            this.imageJudgeTypeSelectCtrl.AutoSize = true;
            this.imageJudgeTypeSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.imageJudgeTypeSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.imageJudgeTypeSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.imageJudgeTypeSelectCtrl.IsSingleSelect = false;
            this.imageJudgeTypeSelectCtrl.Location = new System.Drawing.Point(0, 923);
            this.imageJudgeTypeSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.imageJudgeTypeSelectCtrl.Name = "imageJudgeTypeSelectCtrl";
        }
    }
}
