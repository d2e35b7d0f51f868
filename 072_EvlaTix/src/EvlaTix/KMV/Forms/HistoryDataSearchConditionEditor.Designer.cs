#region using

using System;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing;

using Ralvero.Common.UI;
using EvlaTix.KMV.Controls;

using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

#endregion

namespace EvlaTix.KMV.Forms
{
	partial class HistoryDataSearchConditionEditor
	{
		private void InitializeComponentPart4()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HistoryDataSearchConditionEditor));
			// TabIndexは適当なところに入れるとずれ込むので専用の場所を設定
			this.wireTypes.TabIndex = 8;
			// 
			// panel19
			// 
			this.panel19.Controls.Add(this.pnlWireType2);
			this.panel19.Controls.Add(this.chkWireType);
			this.panel19.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel19.Location = new System.Drawing.Point(0, 0);
			this.panel19.Margin = new System.Windows.Forms.Padding(4);
			this.panel19.Name = "panel19";
			this.panel19.Size = new System.Drawing.Size(391, 32);
			this.panel19.TabIndex = 5;
			// 
			// chkWireType
			// 
			this.chkWireType.AutoSize = true;
			this.chkWireType.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWireType.BackgroundImage")));
			this.chkWireType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkWireType.Dock = System.Windows.Forms.DockStyle.Left;
			this.chkWireType.FillColor = System.Drawing.Color.Transparent;
			this.chkWireType.FillColor2 = System.Drawing.Color.Transparent;
			this.chkWireType.Location = new System.Drawing.Point(0, 0);
			this.chkWireType.Margin = new System.Windows.Forms.Padding(4);
			this.chkWireType.Name = "chkWireType";
			this.chkWireType.PressColorRate = 80;
			this.chkWireType.Size = new System.Drawing.Size(90, 32);
			this.chkWireType.Style = Ralvero.Common.UI.ButtonStyle.Style1;
			this.chkWireType.TabIndex = 0;
			this.chkWireType.Text = "||ワイヤタイプ||";
			this.chkWireType.UseVisualStyleBackColor = true;
			this.chkWireType.CheckedChanged += new System.EventHandler(this.basicCtl_Change);
			// 
			// pnlWireType2
			// 
			this.pnlWireType2.AutoScrollControlIntoView = true;
			this.pnlWireType2.BackColor = System.Drawing.Color.Transparent;
			this.pnlWireType2.BorderColor = System.Drawing.Color.Black;
			this.pnlWireType2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.pnlWireType2.BorderWidth = 0;
			this.pnlWireType2.Curvature = 0;
			this.pnlWireType2.Cutting = 0;
			this.pnlWireType2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlWireType2.FillColor = System.Drawing.Color.Transparent;
			this.pnlWireType2.FillColor2 = System.Drawing.Color.Transparent;
			this.pnlWireType2.FillColor2Position = 0.5f;
			this.pnlWireType2.FillColor3 = System.Drawing.Color.Empty;
			this.pnlWireType2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.pnlWireType2.Location = new System.Drawing.Point(90, 0);
			this.pnlWireType2.Margin = new System.Windows.Forms.Padding(4);
			this.pnlWireType2.MouseDownBackColor = System.Drawing.Color.Empty;
			this.pnlWireType2.MouseOverBackColor = System.Drawing.Color.Empty;
			this.pnlWireType2.MouseWheelEnabled = true;
			this.pnlWireType2.Name = "pnlWireType2";
			this.pnlWireType2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.pnlWireType2.SeparatorWidth = 1;
			this.pnlWireType2.ShowHSeparator = true;
			this.pnlWireType2.ShowVSeparator = false;
			this.pnlWireType2.Size = new System.Drawing.Size(301, 32);
			this.pnlWireType2.TabIndex = 5;
			this.pnlWireType2.UseCurvatureLeftBottom = true;
			this.pnlWireType2.UseCurvatureLeftTop = true;
			this.pnlWireType2.UseCurvatureRightBottom = true;
			this.pnlWireType2.UseCurvatureRightTop = true;
			this.pnlWireType2.UseCuttingLeftBottom = true;
			this.pnlWireType2.UseCuttingLeftTop = true;
			this.pnlWireType2.UseCuttingRightBottom = true;
			this.pnlWireType2.UseCuttingRightTop = true;
			// 
			// ctrlPressureAngle
			// 
			this.ctrlPressureAngle.AutoSize = true;
			this.ctrlPressureAngle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ctrlPressureAngle.Dock = System.Windows.Forms.DockStyle.Top;
			this.ctrlPressureAngle.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlPressureAngle.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.ctrlPressureAngle.Location = new System.Drawing.Point(0, 6238);
			this.ctrlPressureAngle.Margin = new System.Windows.Forms.Padding(0);
			this.ctrlPressureAngle.Name = "ctrlPressureAngle";
			this.ctrlPressureAngle.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.ctrlPressureAngle.Prefix = "";
			this.ctrlPressureAngle.Size = new System.Drawing.Size(391, 106);
			this.ctrlPressureAngle.TabIndex = 99;
			this.ctrlPressureAngle.Text = "||圧力角[度]||";
			this.ctrlPressureAngle.TitleCheckBoxVisible = true;
			this.ctrlPressureAngle.TitleChecked = true;
			this.ctrlPressureAngle.UnitStr = "degree";
			// 
			// ctrlHobCutterNum
			// 
			this.ctrlHobCutterNum.AutoSize = true;
			this.ctrlHobCutterNum.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ctrlHobCutterNum.Dock = System.Windows.Forms.DockStyle.Top;
			this.ctrlHobCutterNum.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlHobCutterNum.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.ctrlHobCutterNum.Location = new System.Drawing.Point(0, 6132);
			this.ctrlHobCutterNum.Margin = new System.Windows.Forms.Padding(0);
			this.ctrlHobCutterNum.Name = "ctrlHobCutterNum";
			this.ctrlHobCutterNum.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.ctrlHobCutterNum.Prefix = "";
			this.ctrlHobCutterNum.Size = new System.Drawing.Size(391, 106);
			this.ctrlHobCutterNum.TabIndex = 98;
			this.ctrlHobCutterNum.Text = "||ホブ溝数||";
			this.ctrlHobCutterNum.TitleCheckBoxVisible = true;
			this.ctrlHobCutterNum.TitleChecked = true;
			this.ctrlHobCutterNum.UnitStr = "";
			// 
			// ctrlHobOuterDiameter
			// 
			this.ctrlHobOuterDiameter.AutoSize = true;
			this.ctrlHobOuterDiameter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ctrlHobOuterDiameter.Dock = System.Windows.Forms.DockStyle.Top;
			this.ctrlHobOuterDiameter.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlHobOuterDiameter.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.ctrlHobOuterDiameter.Location = new System.Drawing.Point(0, 6026);
			this.ctrlHobOuterDiameter.Margin = new System.Windows.Forms.Padding(0);
			this.ctrlHobOuterDiameter.Name = "ctrlHobOuterDiameter";
			this.ctrlHobOuterDiameter.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.ctrlHobOuterDiameter.Prefix = "";
			this.ctrlHobOuterDiameter.Size = new System.Drawing.Size(391, 106);
			this.ctrlHobOuterDiameter.TabIndex = 97;
			this.ctrlHobOuterDiameter.Text = "||ホブ外径[mm]||";
			this.ctrlHobOuterDiameter.TitleCheckBoxVisible = true;
			this.ctrlHobOuterDiameter.TitleChecked = true;
			this.ctrlHobOuterDiameter.UnitStr = "mm";
			// 
			// ctrlModule
			// 
			this.ctrlModule.AutoSize = true;
			this.ctrlModule.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ctrlModule.Dock = System.Windows.Forms.DockStyle.Top;
			this.ctrlModule.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlModule.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.ctrlModule.Location = new System.Drawing.Point(0, 5920);
			this.ctrlModule.Margin = new System.Windows.Forms.Padding(0);
			this.ctrlModule.Name = "ctrlModule";
			this.ctrlModule.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.ctrlModule.Prefix = "";
			this.ctrlModule.Size = new System.Drawing.Size(391, 106);
			this.ctrlModule.TabIndex = 96;
			this.ctrlModule.Text = "||モジュール[mm]||";
			this.ctrlModule.TitleCheckBoxVisible = true;
			this.ctrlModule.TitleChecked = true;
			this.ctrlModule.UnitStr = "mm";
			// 
			// chkModalGCodeSelect
			// 
			this.chkModalGCodeSelect.AutoSize = true;
			this.chkModalGCodeSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.chkModalGCodeSelect.Dock = System.Windows.Forms.DockStyle.Top;
			this.chkModalGCodeSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.chkModalGCodeSelect.Location = new System.Drawing.Point(0, 5828);
			this.chkModalGCodeSelect.Margin = new System.Windows.Forms.Padding(0);
			this.chkModalGCodeSelect.Name = "chkModalGCodeSelect";
			this.chkModalGCodeSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.chkModalGCodeSelect.Size = new System.Drawing.Size(391, 92);
			this.chkModalGCodeSelect.SubText = "";
			this.chkModalGCodeSelect.TabIndex = 91;
			this.chkModalGCodeSelect.Text = "||モーダルGコード||";
			this.chkModalGCodeSelect.TitleCheckBoxVisible = true;
			this.chkModalGCodeSelect.TitleChecked = true;
			this.chkModalGCodeSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
			// 
			// ctrlToolArborNoSelect
			// 
			this.ctrlToolArborNoSelect.AutoSize = true;
			this.ctrlToolArborNoSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ctrlToolArborNoSelect.Dock = System.Windows.Forms.DockStyle.Top;
			this.ctrlToolArborNoSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlToolArborNoSelect.Location = new System.Drawing.Point(0, 5796);
			this.ctrlToolArborNoSelect.Margin = new System.Windows.Forms.Padding(0);
			this.ctrlToolArborNoSelect.Name = "ctrlToolArborNoSelect";
			this.ctrlToolArborNoSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.ctrlToolArborNoSelect.Size = new System.Drawing.Size(391, 32);
			this.ctrlToolArborNoSelect.SubText = "";
			this.ctrlToolArborNoSelect.TabIndex = 90;
			this.ctrlToolArborNoSelect.Text = "||アーバー型番||";
			this.ctrlToolArborNoSelect.TitleCheckBoxVisible = true;
			this.ctrlToolArborNoSelect.TitleChecked = false;
			this.ctrlToolArborNoSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
			// 
			// ctrlToolHolderNoSelect
			// 
			this.ctrlToolHolderNoSelect.AutoSize = true;
			this.ctrlToolHolderNoSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ctrlToolHolderNoSelect.Dock = System.Windows.Forms.DockStyle.Top;
			this.ctrlToolHolderNoSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlToolHolderNoSelect.Location = new System.Drawing.Point(0, 5764);
			this.ctrlToolHolderNoSelect.Margin = new System.Windows.Forms.Padding(0);
			this.ctrlToolHolderNoSelect.Name = "ctrlToolHolderNoSelect";
			this.ctrlToolHolderNoSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.ctrlToolHolderNoSelect.Size = new System.Drawing.Size(391, 32);
			this.ctrlToolHolderNoSelect.SubText = "";
			this.ctrlToolHolderNoSelect.TabIndex = 89;
			this.ctrlToolHolderNoSelect.Text = "||ホルダー型番||";
			this.ctrlToolHolderNoSelect.TitleCheckBoxVisible = true;
			this.ctrlToolHolderNoSelect.TitleChecked = false;
			this.ctrlToolHolderNoSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
			// 
			// ctrlToolModelNoSelect
			// 
			this.ctrlToolModelNoSelect.AutoSize = true;
			this.ctrlToolModelNoSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ctrlToolModelNoSelect.Dock = System.Windows.Forms.DockStyle.Top;
			this.ctrlToolModelNoSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlToolModelNoSelect.Location = new System.Drawing.Point(0, 5732);
			this.ctrlToolModelNoSelect.Margin = new System.Windows.Forms.Padding(0);
			this.ctrlToolModelNoSelect.Name = "ctrlToolModelNoSelect";
			this.ctrlToolModelNoSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.ctrlToolModelNoSelect.Size = new System.Drawing.Size(391, 32);
			this.ctrlToolModelNoSelect.SubText = "";
			this.ctrlToolModelNoSelect.TabIndex = 88;
			this.ctrlToolModelNoSelect.Text = "||工具型番||";
			this.ctrlToolModelNoSelect.TitleCheckBoxVisible = true;
			this.ctrlToolModelNoSelect.TitleChecked = false;
			this.ctrlToolModelNoSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
			// 
			// usedToolSelectCtrl
			// 
			this.usedToolSelectCtrl.AutoSize = true;
			this.usedToolSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.usedToolSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.usedToolSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.usedToolSelectCtrl.IsSingleSelect = false;
			this.usedToolSelectCtrl.Location = new System.Drawing.Point(0, 5700);
			this.usedToolSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.usedToolSelectCtrl.Name = "usedToolSelectCtrl";
			this.usedToolSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.usedToolSelectCtrl.TabIndex = 87;
			this.usedToolSelectCtrl.Text = "||使用済み工具||";
			this.usedToolSelectCtrl.Size = new System.Drawing.Size(391, 32);
			this.usedToolSelectCtrl.TitleCheckBoxVisible = true;
			this.usedToolSelectCtrl.TitleChecked = false;
			this.usedToolSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
			// 
			// EqTypeCtrl
			// 
			this.EqTypeCtrl.AutoSize = true;
			this.EqTypeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.EqTypeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.EqTypeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.EqTypeCtrl.IsSingleSelect = false;
			this.EqTypeCtrl.Location = new System.Drawing.Point(0, 5636);
			this.EqTypeCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.EqTypeCtrl.Name = "EqTypeCtrl";
			this.EqTypeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.EqTypeCtrl.TabIndex = 15;
			this.EqTypeCtrl.Text = "||設備タイプ||";
			this.EqTypeCtrl.Size = new System.Drawing.Size(391, 32);
			this.EqTypeCtrl.TitleCheckBoxVisible = true;
			this.EqTypeCtrl.TitleChecked = false;
			// 
			// selectHeadTypeCtrl
			// 
			this.selectHeadTypeCtrl.AutoSize = true;
			this.selectHeadTypeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.selectHeadTypeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.selectHeadTypeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.selectHeadTypeCtrl.Location = new System.Drawing.Point(0, 5604);
			this.selectHeadTypeCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.selectHeadTypeCtrl.Name = "selectHeadTypeCtrl";
			this.selectHeadTypeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.selectHeadTypeCtrl.TabIndex = 16;
			this.selectHeadTypeCtrl.Text = "||ソリッド/チップ交換式/先端交換式||";
			this.selectHeadTypeCtrl.Size = new System.Drawing.Size(391, 32);
			this.selectHeadTypeCtrl.TitleCheckBoxVisible = true;
			this.selectHeadTypeCtrl.TitleChecked = false;
			// 
			// selectToolMaterialCtrl
			// 
			this.selectToolMaterialCtrl.AutoSize = true;
			this.selectToolMaterialCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.selectToolMaterialCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.selectToolMaterialCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.selectToolMaterialCtrl.Location = new System.Drawing.Point(0, 5572);
			this.selectToolMaterialCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.selectToolMaterialCtrl.Name = "selectToolMaterialCtrl";
			this.selectToolMaterialCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.selectToolMaterialCtrl.TabIndex = 85;
			this.selectToolMaterialCtrl.Text = "||工具材質||";
			this.selectToolMaterialCtrl.Size = new System.Drawing.Size(391, 32);
			this.selectToolMaterialCtrl.TitleCheckBoxVisible = true;
			this.selectToolMaterialCtrl.TitleChecked = false;
			// 
			// selectToolMinorTypeCtrl
			// 
			this.selectToolMinorTypeCtrl.AutoSize = true;
			this.selectToolMinorTypeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.selectToolMinorTypeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.selectToolMinorTypeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.selectToolMinorTypeCtrl.Location = new System.Drawing.Point(0, 5540);
			this.selectToolMinorTypeCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.selectToolMinorTypeCtrl.Name = "selectToolMinorTypeCtrl";
			this.selectToolMinorTypeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.selectToolMinorTypeCtrl.TabIndex = 16;
			this.selectToolMinorTypeCtrl.Text = "||工具カテゴリ小分類||";
			this.selectToolMinorTypeCtrl.Size = new System.Drawing.Size(391, 32);
			this.selectToolMinorTypeCtrl.TitleCheckBoxVisible = true;
			this.selectToolMinorTypeCtrl.TitleChecked = false;
			// 
			// selectToolMajorTypeCtrl
			// 
			this.selectToolMajorTypeCtrl.AutoSize = true;
			this.selectToolMajorTypeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.selectToolMajorTypeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.selectToolMajorTypeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.selectToolMajorTypeCtrl.Location = new System.Drawing.Point(0, 5508);
			this.selectToolMajorTypeCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.selectToolMajorTypeCtrl.Name = "selectToolMajorTypeCtrl";
			this.selectToolMajorTypeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.selectToolMajorTypeCtrl.TabIndex = 17;
			this.selectToolMajorTypeCtrl.Text = "||工具カテゴリ大分類||";
			this.selectToolMajorTypeCtrl.Size = new System.Drawing.Size(391, 32);
			this.selectToolMajorTypeCtrl.TitleCheckBoxVisible = true;
			this.selectToolMajorTypeCtrl.TitleChecked = false;
			// 
			// selectToolMakerCtrl
			// 
			this.selectToolMakerCtrl.AutoSize = true;
			this.selectToolMakerCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.selectToolMakerCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.selectToolMakerCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.selectToolMakerCtrl.Location = new System.Drawing.Point(0, 5476);
			this.selectToolMakerCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.selectToolMakerCtrl.Name = "selectToolMakerCtrl";
			this.selectToolMakerCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.selectToolMakerCtrl.TabIndex = 15;
			this.selectToolMakerCtrl.Text = "||工具メーカー名||";
			this.selectToolMakerCtrl.Size = new System.Drawing.Size(391, 32);
			this.selectToolMakerCtrl.TitleCheckBoxVisible = true;
			this.selectToolMakerCtrl.TitleChecked = false;
			// 
			// twoPrevProcessCtrl
			// 
			this.twoPrevProcessCtrl.AutoSize = true;
			this.twoPrevProcessCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.twoPrevProcessCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.twoPrevProcessCtrl.IsPlacedOnNonMainForm = false;
			this.twoPrevProcessCtrl.Location = new System.Drawing.Point(0, 5288);
			this.twoPrevProcessCtrl.Margin = new System.Windows.Forms.Padding(28, 19, 28, 19);
			this.twoPrevProcessCtrl.MinimumSize = new System.Drawing.Size(200, 0);
			this.twoPrevProcessCtrl.Name = "twoPrevProcessCtrl";
			this.twoPrevProcessCtrl.Size = new System.Drawing.Size(391, 188);
			this.twoPrevProcessCtrl.TabIndex = 84;
			this.twoPrevProcessCtrl.Text = "||2個前の工程||";
			this.twoPrevProcessCtrl.CtlChange += new System.EventHandler(this.basicCtl_Change);
			// 
			// nextProcessCtrl
			// 
			this.nextProcessCtrl.AutoSize = true;
			this.nextProcessCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.nextProcessCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.nextProcessCtrl.IsPlacedOnNonMainForm = false;
			this.nextProcessCtrl.Location = new System.Drawing.Point(0, 5100);
			this.nextProcessCtrl.Margin = new System.Windows.Forms.Padding(28, 19, 28, 19);
			this.nextProcessCtrl.MinimumSize = new System.Drawing.Size(200, 0);
			this.nextProcessCtrl.Name = "nextProcessCtrl";
			this.nextProcessCtrl.Size = new System.Drawing.Size(391, 188);
			this.nextProcessCtrl.TabIndex = 15;
			this.nextProcessCtrl.Text = "||直後の工程||";
			this.nextProcessCtrl.CtlChange += new System.EventHandler(this.basicCtl_Change);
			// 
			// prevProcessCtrl
			// 
			this.prevProcessCtrl.AutoSize = true;
			this.prevProcessCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.prevProcessCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.prevProcessCtrl.IsPlacedOnNonMainForm = false;
			this.prevProcessCtrl.Location = new System.Drawing.Point(0, 4912);
			this.prevProcessCtrl.Margin = new System.Windows.Forms.Padding(28, 19, 28, 19);
			this.prevProcessCtrl.MinimumSize = new System.Drawing.Size(200, 0);
			this.prevProcessCtrl.Name = "prevProcessCtrl";
			this.prevProcessCtrl.Size = new System.Drawing.Size(391, 188);
			this.prevProcessCtrl.TabIndex = 83;
			this.prevProcessCtrl.Text = "||直前の工程||";
			this.prevProcessCtrl.CtlChange += new System.EventHandler(this.basicCtl_Change);
			// 
			// aiAlarmResultPanel
			// 
			this.aiAlarmResultPanel.AutoSize = true;
			this.aiAlarmResultPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.aiAlarmResultPanel.Controls.Add(this.aiAlarmResultBool);
			this.aiAlarmResultPanel.Dock = System.Windows.Forms.DockStyle.Top;
			this.aiAlarmResultPanel.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.aiAlarmResultPanel.Location = new System.Drawing.Point(0, 4819);
			this.aiAlarmResultPanel.Margin = new System.Windows.Forms.Padding(0);
			this.aiAlarmResultPanel.Name = "aiAlarmResultPanel";
			this.aiAlarmResultPanel.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.aiAlarmResultPanel.Size = new System.Drawing.Size(391, 93);
			this.aiAlarmResultPanel.TabIndex = 15;
			this.aiAlarmResultPanel.Text = "||判定結果||";
			this.aiAlarmResultPanel.TitleCheckBoxVisible = true;
			this.aiAlarmResultPanel.TitleChecked = true;
			this.aiAlarmResultPanel.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.basicCtl_Change);
			// 
			// aiAlarmResultBool
			// 
			this.aiAlarmResultBool.Dock = System.Windows.Forms.DockStyle.Top;
			this.aiAlarmResultBool.FalseText = "||異常検知のみ||";
			this.aiAlarmResultBool.IsVertical = true;
			this.aiAlarmResultBool.Location = new System.Drawing.Point(10, 32);
			this.aiAlarmResultBool.Name = "aiAlarmResultBool";
			this.aiAlarmResultBool.ReversArrange = true;
			this.aiAlarmResultBool.Size = new System.Drawing.Size(381, 61);
			this.aiAlarmResultBool.Style = Ralvero.Common.UI.BoolBoxStyle.Style2;
			this.aiAlarmResultBool.TabIndex = 15;
			this.aiAlarmResultBool.TrueText = "||全部||";
			this.aiAlarmResultBool.Value = true;
			this.aiAlarmResultBool.ValueChanged += new System.EventHandler(this.basicCtl_Change);
			// 
			// productionPlanIdSelectCtrl
			// 
			this.productionPlanIdSelectCtrl.AutoSize = true;
			this.productionPlanIdSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.productionPlanIdSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.productionPlanIdSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.productionPlanIdSelectCtrl.Location = new System.Drawing.Point(0, 4727);
			this.productionPlanIdSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.productionPlanIdSelectCtrl.Name = "productionPlanIdSelectCtrl";
			this.productionPlanIdSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.productionPlanIdSelectCtrl.Size = new System.Drawing.Size(391, 92);
			this.productionPlanIdSelectCtrl.SubText = "";
			this.productionPlanIdSelectCtrl.TabIndex = 82;
			this.productionPlanIdSelectCtrl.Text = "||生産計画ID||";
			this.productionPlanIdSelectCtrl.TitleCheckBoxVisible = true;
			this.productionPlanIdSelectCtrl.TitleChecked = true;
			// 
			// sCtrlFMmRev
			// 
			this.sCtrlFMmRev.AutoSize = true;
			this.sCtrlFMmRev.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.sCtrlFMmRev.Dock = System.Windows.Forms.DockStyle.Top;
			this.sCtrlFMmRev.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.sCtrlFMmRev.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.sCtrlFMmRev.Location = new System.Drawing.Point(0, 4621);
			this.sCtrlFMmRev.Margin = new System.Windows.Forms.Padding(0);
			this.sCtrlFMmRev.Name = "sCtrlFMmRev";
			this.sCtrlFMmRev.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.sCtrlFMmRev.Prefix = "";
			this.sCtrlFMmRev.Size = new System.Drawing.Size(391, 106);
			this.sCtrlFMmRev.TabIndex = 69;
			this.sCtrlFMmRev.Text = "F[mm/rev]";
			this.sCtrlFMmRev.TitleCheckBoxVisible = true;
			this.sCtrlFMmRev.TitleChecked = true;
			this.sCtrlFMmRev.UnitStr = "mm/rev";
			// 
			// sCtrlFMmMin
			// 
			this.sCtrlFMmMin.AutoSize = true;
			this.sCtrlFMmMin.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.sCtrlFMmMin.Dock = System.Windows.Forms.DockStyle.Top;
			this.sCtrlFMmMin.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.sCtrlFMmMin.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.sCtrlFMmMin.Location = new System.Drawing.Point(0, 4515);
			this.sCtrlFMmMin.Margin = new System.Windows.Forms.Padding(0);
			this.sCtrlFMmMin.Name = "sCtrlFMmMin";
			this.sCtrlFMmMin.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.sCtrlFMmMin.Prefix = "";
			this.sCtrlFMmMin.Size = new System.Drawing.Size(391, 106);
			this.sCtrlFMmMin.TabIndex = 68;
			this.sCtrlFMmMin.Text = "F[mm/min]";
			this.sCtrlFMmMin.TitleCheckBoxVisible = true;
			this.sCtrlFMmMin.TitleChecked = true;
			this.sCtrlFMmMin.UnitStr = "mm/min";
			// 
			// sCtrlModalF
			// 
			this.sCtrlModalF.AutoSize = true;
			this.sCtrlModalF.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.sCtrlModalF.Dock = System.Windows.Forms.DockStyle.Top;
			this.sCtrlModalF.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.sCtrlModalF.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.sCtrlModalF.Location = new System.Drawing.Point(0, 4409);
			this.sCtrlModalF.Margin = new System.Windows.Forms.Padding(0);
			this.sCtrlModalF.Name = "sCtrlModalF";
			this.sCtrlModalF.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.sCtrlModalF.Prefix = "";
			this.sCtrlModalF.Size = new System.Drawing.Size(391, 106);
			this.sCtrlModalF.TabIndex = 67;
			this.sCtrlModalF.Text = "||モーダルF||";
			this.sCtrlModalF.TitleCheckBoxVisible = true;
			this.sCtrlModalF.TitleChecked = true;
			this.sCtrlModalF.UnitStr = "";
			// 
			// ctrlG9495
			// 
			this.ctrlG9495.AutoSize = true;
			this.ctrlG9495.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ctrlG9495.Dock = System.Windows.Forms.DockStyle.Top;
			this.ctrlG9495.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlG9495.IsSingleSelect = false;
			this.ctrlG9495.Location = new System.Drawing.Point(0, 4377);
			this.ctrlG9495.Margin = new System.Windows.Forms.Padding(0);
			this.ctrlG9495.Name = "ctrlG9495";
			this.ctrlG9495.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.ctrlG9495.TabIndex = 64;
			this.ctrlG9495.Text = "G94/G95";
			this.ctrlG9495.Size = new System.Drawing.Size(391, 32);
			this.ctrlG9495.TitleCheckBoxVisible = true;
			this.ctrlG9495.TitleChecked = true;
			this.ctrlG9495.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
			// 
			// sCtrlSMPerMin
			// 
			this.sCtrlSMPerMin.AutoSize = true;
			this.sCtrlSMPerMin.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.sCtrlSMPerMin.Dock = System.Windows.Forms.DockStyle.Top;
			this.sCtrlSMPerMin.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.sCtrlSMPerMin.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.sCtrlSMPerMin.Location = new System.Drawing.Point(0, 4271);
			this.sCtrlSMPerMin.Margin = new System.Windows.Forms.Padding(0);
			this.sCtrlSMPerMin.Name = "sCtrlSMPerMin";
			this.sCtrlSMPerMin.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.sCtrlSMPerMin.Prefix = "";
			this.sCtrlSMPerMin.Size = new System.Drawing.Size(391, 106);
			this.sCtrlSMPerMin.TabIndex = 66;
			this.sCtrlSMPerMin.Text = "S[m/min]";
			this.sCtrlSMPerMin.TitleCheckBoxVisible = true;
			this.sCtrlSMPerMin.TitleChecked = true;
			this.sCtrlSMPerMin.UnitStr = "m/min";
			// 
			// sCtrlSRpm
			// 
			this.sCtrlSRpm.AutoSize = true;
			this.sCtrlSRpm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.sCtrlSRpm.Dock = System.Windows.Forms.DockStyle.Top;
			this.sCtrlSRpm.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.sCtrlSRpm.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.sCtrlSRpm.Location = new System.Drawing.Point(0, 4165);
			this.sCtrlSRpm.Margin = new System.Windows.Forms.Padding(0);
			this.sCtrlSRpm.Name = "sCtrlSRpm";
			this.sCtrlSRpm.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.sCtrlSRpm.Prefix = "";
			this.sCtrlSRpm.Size = new System.Drawing.Size(391, 106);
			this.sCtrlSRpm.TabIndex = 65;
			this.sCtrlSRpm.Text = "S[rpm]";
			this.sCtrlSRpm.TitleCheckBoxVisible = true;
			this.sCtrlSRpm.TitleChecked = true;
			this.sCtrlSRpm.UnitStr = "rpm";
			// 
			// sCtrlModalS
			// 
			this.sCtrlModalS.AutoSize = true;
			this.sCtrlModalS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.sCtrlModalS.Dock = System.Windows.Forms.DockStyle.Top;
			this.sCtrlModalS.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.sCtrlModalS.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.sCtrlModalS.Location = new System.Drawing.Point(0, 4059);
			this.sCtrlModalS.Margin = new System.Windows.Forms.Padding(0);
			this.sCtrlModalS.Name = "sCtrlModalS";
			this.sCtrlModalS.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.sCtrlModalS.Prefix = "";
			this.sCtrlModalS.Size = new System.Drawing.Size(391, 106);
			this.sCtrlModalS.TabIndex = 3;
			this.sCtrlModalS.Text = "||モーダルS||";
			this.sCtrlModalS.TitleCheckBoxVisible = true;
			this.sCtrlModalS.TitleChecked = true;
			this.sCtrlModalS.UnitStr = null;
			// 
			// ctrlG9697
			// 
			this.ctrlG9697.AutoSize = true;
			this.ctrlG9697.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ctrlG9697.Dock = System.Windows.Forms.DockStyle.Top;
			this.ctrlG9697.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlG9697.IsSingleSelect = false;
			this.ctrlG9697.Location = new System.Drawing.Point(0, 4027);
			this.ctrlG9697.Margin = new System.Windows.Forms.Padding(0);
			this.ctrlG9697.Name = "ctrlG9697";
			this.ctrlG9697.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.ctrlG9697.TabIndex = 63;
			this.ctrlG9697.Text = "G96/G97";
			this.ctrlG9697.Size = new System.Drawing.Size(391, 32);
			this.ctrlG9697.TitleCheckBoxVisible = true;
			this.ctrlG9697.TitleChecked = true;
			// 
			// legLengthRangeCtrl
			// 
			this.legLengthRangeCtrl.AutoSize = true;
			this.legLengthRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.legLengthRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.legLengthRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.legLengthRangeCtrl.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.legLengthRangeCtrl.Location = new System.Drawing.Point(0, 3921);
			this.legLengthRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.legLengthRangeCtrl.Name = "legLengthRangeCtrl";
			this.legLengthRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.legLengthRangeCtrl.Prefix = "";
			this.legLengthRangeCtrl.Size = new System.Drawing.Size(391, 106);
			this.legLengthRangeCtrl.TabIndex = 78;
			this.legLengthRangeCtrl.Text = "||理論脚長||";
			this.legLengthRangeCtrl.TitleCheckBoxVisible = true;
			this.legLengthRangeCtrl.TitleChecked = true;
			this.legLengthRangeCtrl.UnitStr = "mm";
			// 
			// weldingWeightRangeCtrl
			// 
			this.weldingWeightRangeCtrl.AutoSize = true;
			this.weldingWeightRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.weldingWeightRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.weldingWeightRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.weldingWeightRangeCtrl.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.weldingWeightRangeCtrl.Location = new System.Drawing.Point(0, 3815);
			this.weldingWeightRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.weldingWeightRangeCtrl.Name = "weldingWeightRangeCtrl";
			this.weldingWeightRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.weldingWeightRangeCtrl.Prefix = "";
			this.weldingWeightRangeCtrl.Size = new System.Drawing.Size(391, 106);
			this.weldingWeightRangeCtrl.TabIndex = 77;
			this.weldingWeightRangeCtrl.Text = "||理論溶着重量||";
			this.weldingWeightRangeCtrl.TitleCheckBoxVisible = true;
			this.weldingWeightRangeCtrl.TitleChecked = true;
			this.weldingWeightRangeCtrl.UnitStr = "g/min";
			// 
			// robotBaseBRangeCtrl
			// 
			this.robotBaseBRangeCtrl.AutoSize = true;
			this.robotBaseBRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.robotBaseBRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.robotBaseBRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.robotBaseBRangeCtrl.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.robotBaseBRangeCtrl.Location = new System.Drawing.Point(0, 3709);
			this.robotBaseBRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.robotBaseBRangeCtrl.Name = "robotBaseBRangeCtrl";
			this.robotBaseBRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.robotBaseBRangeCtrl.Prefix = "-";
			this.robotBaseBRangeCtrl.Size = new System.Drawing.Size(391, 106);
			this.robotBaseBRangeCtrl.TabIndex = 76;
			this.robotBaseBRangeCtrl.Text = "||ロボットベースB||";
			this.robotBaseBRangeCtrl.TitleCheckBoxVisible = true;
			this.robotBaseBRangeCtrl.TitleChecked = true;
			this.robotBaseBRangeCtrl.UnitStr = "||度||";
			// 
			// wireFeedRateRangeCtrl
			// 
			this.wireFeedRateRangeCtrl.AutoSize = true;
			this.wireFeedRateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.wireFeedRateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.wireFeedRateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.wireFeedRateRangeCtrl.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.wireFeedRateRangeCtrl.Location = new System.Drawing.Point(0, 3603);
			this.wireFeedRateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.wireFeedRateRangeCtrl.Name = "wireFeedRateRangeCtrl";
			this.wireFeedRateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.wireFeedRateRangeCtrl.Prefix = "";
			this.wireFeedRateRangeCtrl.Size = new System.Drawing.Size(391, 106);
			this.wireFeedRateRangeCtrl.TabIndex = 75;
			this.wireFeedRateRangeCtrl.Text = "||ワイヤ送給量||";
			this.wireFeedRateRangeCtrl.TitleCheckBoxVisible = true;
			this.wireFeedRateRangeCtrl.TitleChecked = true;
			this.wireFeedRateRangeCtrl.UnitStr = "m/min";
			// 
			// weldCurrentRangeCtrl
			// 
			this.weldCurrentRangeCtrl.AutoSize = true;
			this.weldCurrentRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.weldCurrentRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.weldCurrentRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.weldCurrentRangeCtrl.LengthUnit = global::RangeConfigLengthUnitType.LengthSmallf1;
			this.weldCurrentRangeCtrl.Location = new System.Drawing.Point(0, 3497);
			this.weldCurrentRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.weldCurrentRangeCtrl.Name = "weldCurrentRangeCtrl";
			this.weldCurrentRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.weldCurrentRangeCtrl.Prefix = "";
			this.weldCurrentRangeCtrl.Size = new System.Drawing.Size(391, 106);
			this.weldCurrentRangeCtrl.TabIndex = 76;
			this.weldCurrentRangeCtrl.Text = "||溶接電流||";
			this.weldCurrentRangeCtrl.TitleCheckBoxVisible = true;
			this.weldCurrentRangeCtrl.TitleChecked = true;
			this.weldCurrentRangeCtrl.UnitStr = "A";
			// 
			// chkAlmAbnormality
			// 
			this.chkAlmAbnormality.AutoSize = true;
			this.chkAlmAbnormality.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.chkAlmAbnormality.Dock = System.Windows.Forms.DockStyle.Top;
			this.chkAlmAbnormality.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.chkAlmAbnormality.IsSingleSelect = false;
			this.chkAlmAbnormality.Location = new System.Drawing.Point(0, 2561);
			this.chkAlmAbnormality.Margin = new System.Windows.Forms.Padding(0);
			this.chkAlmAbnormality.Name = "chkAlmAbnormality";
			this.chkAlmAbnormality.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.chkAlmAbnormality.TabIndex = 92;
			this.chkAlmAbnormality.Text = "||アラーム種別||";
			this.chkAlmAbnormality.Size = new System.Drawing.Size(391, 32);
			this.chkAlmAbnormality.TitleCheckBoxVisible = true;
			this.chkAlmAbnormality.TitleChecked = true;
			this.chkAlmAbnormality.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configCtl_Change);
			// 
			// processNameSelectCtrl
			// 
			this.processNameSelectCtrl.AutoSize = true;
			this.processNameSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.processNameSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.processNameSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.processNameSelectCtrl.Location = new System.Drawing.Point(0, 2469);
			this.processNameSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.processNameSelectCtrl.Name = "processNameSelectCtrl";
			this.processNameSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.processNameSelectCtrl.Size = new System.Drawing.Size(391, 92);
			this.processNameSelectCtrl.SubText = "";
			this.processNameSelectCtrl.TabIndex = 82;
			this.processNameSelectCtrl.Text = "||工程名||";
			this.processNameSelectCtrl.TitleCheckBoxVisible = true;
			this.processNameSelectCtrl.TitleChecked = true;
			// 
			// workPartsNoSelectCtrl
			// 
			this.workPartsNoSelectCtrl.AutoSize = true;
			this.workPartsNoSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.workPartsNoSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.workPartsNoSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.workPartsNoSelectCtrl.Location = new System.Drawing.Point(0, 2285);
			this.workPartsNoSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.workPartsNoSelectCtrl.Name = "workPartsNoSelectCtrl";
			this.workPartsNoSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
		}
	}
}
