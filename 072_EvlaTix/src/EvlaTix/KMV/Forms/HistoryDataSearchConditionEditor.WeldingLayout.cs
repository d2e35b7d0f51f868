/*
 * Lays out the welding rows of the history search condition editor: power supply, wire name, wire
 * diameter, wire type, gas, protruding length, torch name, label and joint label. Each row puts a
 * header, which holds a toggle checkbox, above a search panel that starts hidden. Every toggle
 * sends CheckedChanged to basicCtl_Change. The name and label rows add a select button and a
 * clickable label, each with its own click handler. The diameter, type, gas and length rows hold
 * multi-select lists instead.
 */
using Ralvero.Common;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    public partial class HistoryDataSearchConditionEditor : ConfigCtlBase,
        IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>,
        IHistoryDataSearchConditionEditor<AggregateSearchCondition>,
        IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>,
        IHistoryDataSearchConditionEditor<HobSearchCondition>,
        IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>,
        IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>,
        IHistoryDataSearchConditionEditor<PhotoSearchCondition>,
        IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>,
        IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>,
        IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>,
        IHistoryDataSearchConditionEditor<ToolingListSearchCondition>,
        IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>
    {
        // In each row the search panel is added before its header panel. WinForms docks the
        // last-added control first, so the header takes the top 32 pixels and the search panel
        // sits below it at Y=32. Reordering the Controls.Add calls would swap them.
        private void InitializeComponentPart3()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(HistoryDataSearchConditionEditor));

            // btnWeldingPowerSupply
            this.btnWeldingPowerSupply.Click += new System.EventHandler(this.btnWeldingPowerSupply_Click);

            // lblSelectedWeldingPowerSupply
            lblSelectedWeldingPowerSupply.Dock = System.Windows.Forms.DockStyle.Top;
            lblSelectedWeldingPowerSupply.Location = new System.Drawing.Point(10, 0);
            lblSelectedWeldingPowerSupply.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            lblSelectedWeldingPowerSupply.Name = "lblSelectedWeldingPowerSupply";
            lblSelectedWeldingPowerSupply.Size = new System.Drawing.Size(381, 30);
            lblSelectedWeldingPowerSupply.TabIndex = 6;
            lblSelectedWeldingPowerSupply.Text = "||検索溶接電源||";
            lblSelectedWeldingPowerSupply.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lblSelectedWeldingPowerSupply.Click += new System.EventHandler(this.lblSelectedWeldingPowerSupply_Click);

            // panel5
            panel5.Controls.Add(this.pnlWeldingPowerSupply2);
            panel5.Controls.Add(this.chkWeldingPowerSupply);
            panel5.Dock = System.Windows.Forms.DockStyle.Top;
            panel5.Location = new System.Drawing.Point(0, 0);
            panel5.Margin = new System.Windows.Forms.Padding(4);
            panel5.Name = "panel5";
            panel5.Size = new System.Drawing.Size(391, 32);
            panel5.TabIndex = 5;

            // pnlWeldingPowerSupply2
            this.pnlWeldingPowerSupply2.AutoScrollControlIntoView = true;
            this.pnlWeldingPowerSupply2.BackColor = System.Drawing.Color.Transparent;
            this.pnlWeldingPowerSupply2.BorderColor = System.Drawing.Color.Black;
            this.pnlWeldingPowerSupply2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlWeldingPowerSupply2.BorderWidth = 0;
            this.pnlWeldingPowerSupply2.Curvature = 0;
            this.pnlWeldingPowerSupply2.Cutting = 0;
            this.pnlWeldingPowerSupply2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWeldingPowerSupply2.FillColor = System.Drawing.Color.Transparent;
            this.pnlWeldingPowerSupply2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlWeldingPowerSupply2.FillColor2Position = 0.5F;
            this.pnlWeldingPowerSupply2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlWeldingPowerSupply2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWeldingPowerSupply2.Location = new System.Drawing.Point(84, 0);
            this.pnlWeldingPowerSupply2.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.pnlWeldingPowerSupply2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlWeldingPowerSupply2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlWeldingPowerSupply2.MouseWheelEnabled = true;
            this.pnlWeldingPowerSupply2.Name = "pnlWeldingPowerSupply2";
            this.pnlWeldingPowerSupply2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWeldingPowerSupply2.SeparatorWidth = 1;
            this.pnlWeldingPowerSupply2.ShowHSeparator = true;
            this.pnlWeldingPowerSupply2.ShowVSeparator = false;
            this.pnlWeldingPowerSupply2.Size = new System.Drawing.Size(307, 32);
            this.pnlWeldingPowerSupply2.TabIndex = 5;
            this.pnlWeldingPowerSupply2.UseCurvatureLeftBottom = true;
            this.pnlWeldingPowerSupply2.UseCurvatureLeftTop = true;
            this.pnlWeldingPowerSupply2.UseCurvatureRightBottom = true;
            this.pnlWeldingPowerSupply2.UseCurvatureRightTop = true;
            this.pnlWeldingPowerSupply2.UseCuttingLeftBottom = true;
            this.pnlWeldingPowerSupply2.UseCuttingLeftTop = true;
            this.pnlWeldingPowerSupply2.UseCuttingRightBottom = true;
            this.pnlWeldingPowerSupply2.UseCuttingRightTop = true;

            // chkWeldingPowerSupply
            this.chkWeldingPowerSupply.AutoSize = true;
            this.chkWeldingPowerSupply.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWeldingPowerSupply.BackgroundImage")));
            this.chkWeldingPowerSupply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWeldingPowerSupply.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkWeldingPowerSupply.FillColor = System.Drawing.Color.Transparent;
            this.chkWeldingPowerSupply.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWeldingPowerSupply.Location = new System.Drawing.Point(0, 0);
            this.chkWeldingPowerSupply.Margin = new System.Windows.Forms.Padding(4);
            this.chkWeldingPowerSupply.Name = "chkWeldingPowerSupply";
            this.chkWeldingPowerSupply.PressColorRate = 80;
            this.chkWeldingPowerSupply.Size = new System.Drawing.Size(84, 32);
            this.chkWeldingPowerSupply.Style = ButtonStyle.Accented;
            this.chkWeldingPowerSupply.TabIndex = 0;
            this.chkWeldingPowerSupply.Text = "||溶接電源||";
            this.chkWeldingPowerSupply.UseVisualStyleBackColor = true;
            this.chkWeldingPowerSupply.CheckedChanged += new System.EventHandler(this.basicCtl_Change);

            // pnlWireName
            this.pnlWireName.AutoSize = true;
            this.pnlWireName.Controls.Add(this.pnlWireNameSearch);
            this.pnlWireName.Controls.Add(this.panel6);
            this.pnlWireName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireName.Location = new System.Drawing.Point(0, 2921);
            this.pnlWireName.Name = "pnlWireName";
            this.pnlWireName.Size = new System.Drawing.Size(391, 92);
            this.pnlWireName.TabIndex = 53;

            // pnlWireNameSearch
            this.pnlWireNameSearch.Controls.Add(this.btnWireName);
            this.pnlWireNameSearch.Controls.Add(this.lblSelectedWireName);
            this.pnlWireNameSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireNameSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlWireNameSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWireNameSearch.Name = "pnlWireNameSearch";
            this.pnlWireNameSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlWireNameSearch.Size = new System.Drawing.Size(391, 60);
            this.pnlWireNameSearch.TabIndex = 6;
            this.pnlWireNameSearch.Visible = false;

            // btnWireName
            this.btnWireName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWireName.BackgroundImage")));
            this.btnWireName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWireName.BackgroundSize = 0;
            this.btnWireName.DisabledImage = null;
            this.btnWireName.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnWireName.EnabledImage = null;
            this.btnWireName.FillColor = System.Drawing.Color.Transparent;
            this.btnWireName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWireName.FlatAppearance.BorderSize = 0;
            this.btnWireName.Location = new System.Drawing.Point(231, 30);
            this.btnWireName.Margin = new System.Windows.Forms.Padding(4);
            this.btnWireName.Name = "btnWireName";
            this.btnWireName.Size = new System.Drawing.Size(160, 30);
            this.btnWireName.Style = ButtonStyle.Accented;
            this.btnWireName.TabIndex = 2;
            this.btnWireName.Text = "||ワイヤ名選択||";
            this.btnWireName.UseVisualStyleBackColor = true;
            this.btnWireName.Click += new System.EventHandler(this.btnWireName_Click);

            // lblSelectedWireName
            lblSelectedWireName.Dock = System.Windows.Forms.DockStyle.Top;
            lblSelectedWireName.Location = new System.Drawing.Point(10, 0);
            lblSelectedWireName.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            lblSelectedWireName.Name = "lblSelectedWireName";
            lblSelectedWireName.Size = new System.Drawing.Size(381, 30);
            lblSelectedWireName.TabIndex = 6;
            lblSelectedWireName.Text = "||検索ワイヤ名||";
            lblSelectedWireName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lblSelectedWireName.Click += new System.EventHandler(this.lblSelectedWireName_Click);

            // panel6
            this.panel6.Controls.Add(this.pnlWireName2);
            this.panel6.Controls.Add(this.chkWireName);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Margin = new System.Windows.Forms.Padding(4);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(391, 32);
            this.panel6.TabIndex = 5;

            // pnlWireName2
            this.pnlWireName2.AutoScrollControlIntoView = true;
            this.pnlWireName2.BackColor = System.Drawing.Color.Transparent;
            this.pnlWireName2.BorderColor = System.Drawing.Color.Black;
            this.pnlWireName2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlWireName2.BorderWidth = 0;
            this.pnlWireName2.Curvature = 0;
            this.pnlWireName2.Cutting = 0;
            this.pnlWireName2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWireName2.FillColor = System.Drawing.Color.Transparent;
            this.pnlWireName2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlWireName2.FillColor2Position = 0.5F;
            this.pnlWireName2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlWireName2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWireName2.Location = new System.Drawing.Point(76, 0);
            this.pnlWireName2.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.pnlWireName2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlWireName2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlWireName2.MouseWheelEnabled = true;
            this.pnlWireName2.Name = "pnlWireName2";
            this.pnlWireName2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWireName2.SeparatorWidth = 1;
            this.pnlWireName2.ShowHSeparator = true;
            this.pnlWireName2.ShowVSeparator = false;
            this.pnlWireName2.Size = new System.Drawing.Size(315, 32);
            this.pnlWireName2.TabIndex = 5;
            this.pnlWireName2.UseCurvatureLeftBottom = true;
            this.pnlWireName2.UseCurvatureLeftTop = true;
            this.pnlWireName2.UseCurvatureRightBottom = true;
            this.pnlWireName2.UseCurvatureRightTop = true;
            this.pnlWireName2.UseCuttingLeftBottom = true;
            this.pnlWireName2.UseCuttingLeftTop = true;
            this.pnlWireName2.UseCuttingRightBottom = true;
            this.pnlWireName2.UseCuttingRightTop = true;

            // chkWireName
            this.chkWireName.AutoSize = true;
            this.chkWireName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWireName.BackgroundImage")));
            this.chkWireName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWireName.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkWireName.FillColor = System.Drawing.Color.Transparent;
            this.chkWireName.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWireName.Location = new System.Drawing.Point(0, 0);
            this.chkWireName.Margin = new System.Windows.Forms.Padding(4);
            this.chkWireName.Name = "chkWireName";
            this.chkWireName.PressColorRate = 80;
            this.chkWireName.Size = new System.Drawing.Size(76, 32);
            this.chkWireName.Style = ButtonStyle.Accented;
            this.chkWireName.TabIndex = 0;
            this.chkWireName.Text = "||ワイヤ名||";
            this.chkWireName.UseVisualStyleBackColor = true;
            this.chkWireName.CheckedChanged += new System.EventHandler(this.basicCtl_Change);

            // pnlWireDiameter
            this.pnlWireDiameter.AutoSize = true;
            this.pnlWireDiameter.Controls.Add(this.pnlWireDiameterSearch);
            this.pnlWireDiameter.Controls.Add(this.panel7);
            this.pnlWireDiameter.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireDiameter.Location = new System.Drawing.Point(0, 3013);
            this.pnlWireDiameter.Name = "pnlWireDiameter";
            this.pnlWireDiameter.Size = new System.Drawing.Size(391, 52);
            this.pnlWireDiameter.TabIndex = 54;

            // pnlWireDiameterSearch
            this.pnlWireDiameterSearch.AutoSize = true;
            this.pnlWireDiameterSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlWireDiameterSearch.Controls.Add(this.wireDiameteres);
            this.pnlWireDiameterSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireDiameterSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlWireDiameterSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWireDiameterSearch.Name = "pnlWireDiameterSearch";
            this.pnlWireDiameterSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlWireDiameterSearch.Size = new System.Drawing.Size(391, 20);
            this.pnlWireDiameterSearch.TabIndex = 6;
            this.pnlWireDiameterSearch.Visible = false;

            // wireDiameteres
            this.wireDiameteres.AutoSize = true;
            this.wireDiameteres.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.wireDiameteres.Dock = System.Windows.Forms.DockStyle.Top;
            this.wireDiameteres.IsSingleSelect = false;
            this.wireDiameteres.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.wireDiameteres.Location = new System.Drawing.Point(10, 0);
            this.wireDiameteres.Margin = new System.Windows.Forms.Padding(4);
            this.wireDiameteres.MinimumSize = new System.Drawing.Size(0, 20);
            this.wireDiameteres.Name = "wireDiameteres";
            this.wireDiameteres.Size = new System.Drawing.Size(381, 20);
            this.wireDiameteres.TabIndex = 8;

            // panel7
            this.panel7.Controls.Add(this.pnlWireDiameter2);
            this.panel7.Controls.Add(this.chkWireDiameter);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Margin = new System.Windows.Forms.Padding(4);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(391, 32);
            this.panel7.TabIndex = 5;

            // pnlWireDiameter2
            this.pnlWireDiameter2.AutoScrollControlIntoView = true;
            this.pnlWireDiameter2.BackColor = System.Drawing.Color.Transparent;
            this.pnlWireDiameter2.BorderColor = System.Drawing.Color.Black;
            this.pnlWireDiameter2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlWireDiameter2.BorderWidth = 0;
            this.pnlWireDiameter2.Curvature = 0;
            this.pnlWireDiameter2.Cutting = 0;
            this.pnlWireDiameter2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWireDiameter2.FillColor = System.Drawing.Color.Transparent;
            this.pnlWireDiameter2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlWireDiameter2.FillColor2Position = 0.5F;
            this.pnlWireDiameter2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlWireDiameter2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWireDiameter2.Location = new System.Drawing.Point(76, 0);
            this.pnlWireDiameter2.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.pnlWireDiameter2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlWireDiameter2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlWireDiameter2.MouseWheelEnabled = true;
            this.pnlWireDiameter2.Name = "pnlWireDiameter2";
            this.pnlWireDiameter2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWireDiameter2.SeparatorWidth = 1;
            this.pnlWireDiameter2.ShowHSeparator = true;
            this.pnlWireDiameter2.ShowVSeparator = false;
            this.pnlWireDiameter2.Size = new System.Drawing.Size(315, 32);
            this.pnlWireDiameter2.TabIndex = 5;
            this.pnlWireDiameter2.UseCurvatureLeftBottom = true;
            this.pnlWireDiameter2.UseCurvatureLeftTop = true;
            this.pnlWireDiameter2.UseCurvatureRightBottom = true;
            this.pnlWireDiameter2.UseCurvatureRightTop = true;
            this.pnlWireDiameter2.UseCuttingLeftBottom = true;
            this.pnlWireDiameter2.UseCuttingLeftTop = true;
            this.pnlWireDiameter2.UseCuttingRightBottom = true;
            this.pnlWireDiameter2.UseCuttingRightTop = true;

            // chkWireDiameter
            this.chkWireDiameter.AutoSize = true;
            this.chkWireDiameter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWireDiameter.BackgroundImage")));
            this.chkWireDiameter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWireDiameter.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkWireDiameter.FillColor = System.Drawing.Color.Transparent;
            this.chkWireDiameter.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWireDiameter.Location = new System.Drawing.Point(0, 0);
            this.chkWireDiameter.Margin = new System.Windows.Forms.Padding(4);
            this.chkWireDiameter.Name = "chkWireDiameter";
            this.chkWireDiameter.PressColorRate = 80;
            this.chkWireDiameter.Size = new System.Drawing.Size(76, 32);
            this.chkWireDiameter.Style = ButtonStyle.Accented;
            this.chkWireDiameter.TabIndex = 0;
            this.chkWireDiameter.Text = "||ワイヤ径||";
            this.chkWireDiameter.UseVisualStyleBackColor = true;
            this.chkWireDiameter.CheckedChanged += new System.EventHandler(this.basicCtl_Change);

            // pnlGas
            this.pnlGas.AutoSize = true;
            this.pnlGas.Controls.Add(this.pnlGasSearch);
            this.pnlGas.Controls.Add(this.panel8);
            this.pnlGas.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlGas.Location = new System.Drawing.Point(0, 3117);
            this.pnlGas.Name = "pnlGas";
            this.pnlGas.Size = new System.Drawing.Size(391, 52);
            this.pnlGas.TabIndex = 55;

            // pnlGasSearch
            this.pnlGasSearch.AutoSize = true;
            this.pnlGasSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlGasSearch.Controls.Add(this.gases);
            this.pnlGasSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlGasSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlGasSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlGasSearch.Name = "pnlGasSearch";
            this.pnlGasSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlGasSearch.Size = new System.Drawing.Size(391, 20);
            this.pnlGasSearch.TabIndex = 6;
            this.pnlGasSearch.Visible = false;

            // gases
            this.gases.AutoSize = true;
            this.gases.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.gases.Dock = System.Windows.Forms.DockStyle.Top;
            this.gases.IsSingleSelect = false;
            this.gases.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.gases.Location = new System.Drawing.Point(10, 0);
            this.gases.Margin = new System.Windows.Forms.Padding(4);
            this.gases.MinimumSize = new System.Drawing.Size(0, 20);
            this.gases.Name = "gases";
            this.gases.Size = new System.Drawing.Size(381, 20);
            this.gases.TabIndex = 9;

            // panel8
            this.panel8.Controls.Add(this.pnlGas2);
            this.panel8.Controls.Add(this.chkGas);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel8.Location = new System.Drawing.Point(0, 0);
            this.panel8.Margin = new System.Windows.Forms.Padding(4);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(391, 32);
            this.panel8.TabIndex = 5;

            // pnlGas2
            this.pnlGas2.AutoScrollControlIntoView = true;
            this.pnlGas2.BackColor = System.Drawing.Color.Transparent;
            this.pnlGas2.BorderColor = System.Drawing.Color.Black;
            this.pnlGas2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlGas2.BorderWidth = 0;
            this.pnlGas2.Curvature = 0;
            this.pnlGas2.Cutting = 0;
            this.pnlGas2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGas2.FillColor = System.Drawing.Color.Transparent;
            this.pnlGas2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlGas2.FillColor2Position = 0.5F;
            this.pnlGas2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlGas2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlGas2.Location = new System.Drawing.Point(55, 0);
            this.pnlGas2.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.pnlGas2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlGas2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlGas2.MouseWheelEnabled = true;
            this.pnlGas2.Name = "pnlGas2";
            this.pnlGas2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlGas2.SeparatorWidth = 1;
            this.pnlGas2.ShowHSeparator = true;
            this.pnlGas2.ShowVSeparator = false;
            this.pnlGas2.Size = new System.Drawing.Size(336, 32);
            this.pnlGas2.TabIndex = 5;
            this.pnlGas2.UseCurvatureLeftBottom = true;
            this.pnlGas2.UseCurvatureLeftTop = true;
            this.pnlGas2.UseCurvatureRightBottom = true;
            this.pnlGas2.UseCurvatureRightTop = true;
            this.pnlGas2.UseCuttingLeftBottom = true;
            this.pnlGas2.UseCuttingLeftTop = true;
            this.pnlGas2.UseCuttingRightBottom = true;
            this.pnlGas2.UseCuttingRightTop = true;

            // chkGas
            this.chkGas.AutoSize = true;
            this.chkGas.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkGas.BackgroundImage")));
            this.chkGas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkGas.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkGas.FillColor = System.Drawing.Color.Transparent;
            this.chkGas.FillColor2 = System.Drawing.Color.Transparent;
            this.chkGas.Location = new System.Drawing.Point(0, 0);
            this.chkGas.Margin = new System.Windows.Forms.Padding(4);
            this.chkGas.Name = "chkGas";
            this.chkGas.PressColorRate = 80;
            this.chkGas.Size = new System.Drawing.Size(55, 32);
            this.chkGas.Style = ButtonStyle.Accented;
            this.chkGas.TabIndex = 0;
            this.chkGas.Text = "||ガス||";
            this.chkGas.UseVisualStyleBackColor = true;
            this.chkGas.CheckedChanged += new System.EventHandler(this.basicCtl_Change);

            // pnlProtrudingLength
            this.pnlProtrudingLength.AutoSize = true;
            this.pnlProtrudingLength.Controls.Add(this.pnlProtrudingLengthSearch);
            this.pnlProtrudingLength.Controls.Add(this.panel9);
            this.pnlProtrudingLength.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProtrudingLength.Location = new System.Drawing.Point(0, 3169);
            this.pnlProtrudingLength.Name = "pnlProtrudingLength";
            this.pnlProtrudingLength.Size = new System.Drawing.Size(391, 52);
            this.pnlProtrudingLength.TabIndex = 56;

            // pnlProtrudingLengthSearch
            this.pnlProtrudingLengthSearch.AutoSize = true;
            this.pnlProtrudingLengthSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlProtrudingLengthSearch.Controls.Add(this.protrudingLengths);
            this.pnlProtrudingLengthSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProtrudingLengthSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlProtrudingLengthSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlProtrudingLengthSearch.Name = "pnlProtrudingLengthSearch";
            this.pnlProtrudingLengthSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlProtrudingLengthSearch.Size = new System.Drawing.Size(391, 20);
            this.pnlProtrudingLengthSearch.TabIndex = 6;
            this.pnlProtrudingLengthSearch.Visible = false;

            // protrudingLengths
            this.protrudingLengths.AutoSize = true;
            this.protrudingLengths.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.protrudingLengths.Dock = System.Windows.Forms.DockStyle.Top;
            this.protrudingLengths.IsSingleSelect = false;
            this.protrudingLengths.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.protrudingLengths.Location = new System.Drawing.Point(10, 0);
            this.protrudingLengths.Margin = new System.Windows.Forms.Padding(4);
            this.protrudingLengths.MinimumSize = new System.Drawing.Size(0, 20);
            this.protrudingLengths.Name = "protrudingLengths";
            this.protrudingLengths.Size = new System.Drawing.Size(381, 20);
            this.protrudingLengths.TabIndex = 10;

            // panel9
            this.panel9.Controls.Add(this.pnlProtrudingLength2);
            this.panel9.Controls.Add(this.chkProtrudingLength);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel9.Location = new System.Drawing.Point(0, 0);
            this.panel9.Margin = new System.Windows.Forms.Padding(4);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(391, 32);
            this.panel9.TabIndex = 5;

            // pnlProtrudingLength2
            this.pnlProtrudingLength2.AutoScrollControlIntoView = true;
            this.pnlProtrudingLength2.BackColor = System.Drawing.Color.Transparent;
            this.pnlProtrudingLength2.BorderColor = System.Drawing.Color.Black;
            this.pnlProtrudingLength2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlProtrudingLength2.BorderWidth = 0;
            this.pnlProtrudingLength2.Curvature = 0;
            this.pnlProtrudingLength2.Cutting = 0;
            this.pnlProtrudingLength2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlProtrudingLength2.FillColor = System.Drawing.Color.Transparent;
            this.pnlProtrudingLength2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlProtrudingLength2.FillColor2Position = 0.5F;
            this.pnlProtrudingLength2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlProtrudingLength2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlProtrudingLength2.Location = new System.Drawing.Point(98, 0);
            this.pnlProtrudingLength2.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.pnlProtrudingLength2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlProtrudingLength2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlProtrudingLength2.MouseWheelEnabled = true;
            this.pnlProtrudingLength2.Name = "pnlProtrudingLength2";
            this.pnlProtrudingLength2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlProtrudingLength2.SeparatorWidth = 1;
            this.pnlProtrudingLength2.ShowHSeparator = true;
            this.pnlProtrudingLength2.ShowVSeparator = false;
            this.pnlProtrudingLength2.Size = new System.Drawing.Size(293, 32);
            this.pnlProtrudingLength2.TabIndex = 5;
            this.pnlProtrudingLength2.UseCurvatureLeftBottom = true;
            this.pnlProtrudingLength2.UseCurvatureLeftTop = true;
            this.pnlProtrudingLength2.UseCurvatureRightBottom = true;
            this.pnlProtrudingLength2.UseCurvatureRightTop = true;
            this.pnlProtrudingLength2.UseCuttingLeftBottom = true;
            this.pnlProtrudingLength2.UseCuttingLeftTop = true;
            this.pnlProtrudingLength2.UseCuttingRightBottom = true;
            this.pnlProtrudingLength2.UseCuttingRightTop = true;

            // chkProtrudingLength
            this.chkProtrudingLength.AutoSize = true;
            this.chkProtrudingLength.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkProtrudingLength.BackgroundImage")));
            this.chkProtrudingLength.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkProtrudingLength.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkProtrudingLength.FillColor = System.Drawing.Color.Transparent;
            this.chkProtrudingLength.FillColor2 = System.Drawing.Color.Transparent;
            this.chkProtrudingLength.Location = new System.Drawing.Point(0, 0);
            this.chkProtrudingLength.Margin = new System.Windows.Forms.Padding(4);
            this.chkProtrudingLength.Name = "chkProtrudingLength";
            this.chkProtrudingLength.PressColorRate = 80;
            this.chkProtrudingLength.Size = new System.Drawing.Size(98, 32);
            this.chkProtrudingLength.Style = ButtonStyle.Accented;
            this.chkProtrudingLength.TabIndex = 0;
            this.chkProtrudingLength.Text = "||突き出し長さ||";
            this.chkProtrudingLength.UseVisualStyleBackColor = true;
            this.chkProtrudingLength.CheckedChanged += new System.EventHandler(this.basicCtl_Change);

            // pnlTorchName
            this.pnlTorchName.AutoSize = true;
            this.pnlTorchName.Controls.Add(this.pnlTorchNameSearch);
            this.pnlTorchName.Controls.Add(this.panel10);
            this.pnlTorchName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTorchName.Location = new System.Drawing.Point(0, 3221);
            this.pnlTorchName.Name = "pnlTorchName";
            this.pnlTorchName.Size = new System.Drawing.Size(391, 92);
            this.pnlTorchName.TabIndex = 57;

            // pnlTorchNameSearch
            this.pnlTorchNameSearch.Controls.Add(this.btnTorchName);
            this.pnlTorchNameSearch.Controls.Add(this.lblSelectedTorchName);
            this.pnlTorchNameSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTorchNameSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlTorchNameSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlTorchNameSearch.Name = "pnlTorchNameSearch";
            this.pnlTorchNameSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlTorchNameSearch.Size = new System.Drawing.Size(391, 60);
            this.pnlTorchNameSearch.TabIndex = 6;
            this.pnlTorchNameSearch.Visible = false;

            // btnTorchName
            this.btnTorchName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnTorchName.BackgroundImage")));
            this.btnTorchName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnTorchName.BackgroundSize = 0;
            this.btnTorchName.DisabledImage = null;
            this.btnTorchName.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnTorchName.EnabledImage = null;
            this.btnTorchName.FillColor = System.Drawing.Color.Transparent;
            this.btnTorchName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnTorchName.FlatAppearance.BorderSize = 0;
            this.btnTorchName.Location = new System.Drawing.Point(231, 30);
            this.btnTorchName.Margin = new System.Windows.Forms.Padding(4);
            this.btnTorchName.Name = "btnTorchName";
            this.btnTorchName.Size = new System.Drawing.Size(160, 30);
            this.btnTorchName.Style = ButtonStyle.Accented;
            this.btnTorchName.TabIndex = 2;
            this.btnTorchName.Text = "||トーチ名称選択||";
            this.btnTorchName.UseVisualStyleBackColor = true;
            this.btnTorchName.Click += new System.EventHandler(this.btnTorchName_Click);

            // lblSelectedTorchName
            lblSelectedTorchName.Dock = System.Windows.Forms.DockStyle.Top;
            lblSelectedTorchName.Location = new System.Drawing.Point(10, 0);
            lblSelectedTorchName.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            lblSelectedTorchName.Name = "lblSelectedTorchName";
            lblSelectedTorchName.Size = new System.Drawing.Size(381, 30);
            lblSelectedTorchName.TabIndex = 6;
            lblSelectedTorchName.Text = "||検索トーチ名称||";
            lblSelectedTorchName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lblSelectedTorchName.Click += new System.EventHandler(this.lblSelectedTorchName_Click);

            // panel10
            this.panel10.Controls.Add(this.pnlTorchName2);
            this.panel10.Controls.Add(this.chkTorchName);
            this.panel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel10.Location = new System.Drawing.Point(0, 0);
            this.panel10.Margin = new System.Windows.Forms.Padding(4);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(391, 32);
            this.panel10.TabIndex = 5;

            // pnlTorchName2
            this.pnlTorchName2.AutoScrollControlIntoView = true;
            this.pnlTorchName2.BackColor = System.Drawing.Color.Transparent;
            this.pnlTorchName2.BorderColor = System.Drawing.Color.Black;
            this.pnlTorchName2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlTorchName2.BorderWidth = 0;
            this.pnlTorchName2.Curvature = 0;
            this.pnlTorchName2.Cutting = 0;
            this.pnlTorchName2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlTorchName2.FillColor = System.Drawing.Color.Transparent;
            this.pnlTorchName2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlTorchName2.FillColor2Position = 0.5F;
            this.pnlTorchName2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlTorchName2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlTorchName2.Location = new System.Drawing.Point(87, 0);
            this.pnlTorchName2.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.pnlTorchName2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlTorchName2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlTorchName2.MouseWheelEnabled = true;
            this.pnlTorchName2.Name = "pnlTorchName2";
            this.pnlTorchName2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTorchName2.SeparatorWidth = 1;
            this.pnlTorchName2.ShowHSeparator = true;
            this.pnlTorchName2.ShowVSeparator = false;
            this.pnlTorchName2.Size = new System.Drawing.Size(304, 32);
            this.pnlTorchName2.TabIndex = 5;
            this.pnlTorchName2.UseCurvatureLeftBottom = true;
            this.pnlTorchName2.UseCurvatureLeftTop = true;
            this.pnlTorchName2.UseCurvatureRightBottom = true;
            this.pnlTorchName2.UseCurvatureRightTop = true;
            this.pnlTorchName2.UseCuttingLeftBottom = true;
            this.pnlTorchName2.UseCuttingLeftTop = true;
            this.pnlTorchName2.UseCuttingRightBottom = true;
            this.pnlTorchName2.UseCuttingRightTop = true;

            // chkTorchName
            this.chkTorchName.AutoSize = true;
            this.chkTorchName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkTorchName.BackgroundImage")));
            this.chkTorchName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkTorchName.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkTorchName.FillColor = System.Drawing.Color.Transparent;
            this.chkTorchName.FillColor2 = System.Drawing.Color.Transparent;
            this.chkTorchName.Location = new System.Drawing.Point(0, 0);
            this.chkTorchName.Margin = new System.Windows.Forms.Padding(4);
            this.chkTorchName.Name = "chkTorchName";
            this.chkTorchName.PressColorRate = 80;
            this.chkTorchName.Size = new System.Drawing.Size(87, 32);
            this.chkTorchName.Style = ButtonStyle.Accented;
            this.chkTorchName.TabIndex = 0;
            this.chkTorchName.Text = "||トーチ名称||";
            this.chkTorchName.UseVisualStyleBackColor = true;
            this.chkTorchName.CheckedChanged += new System.EventHandler(this.basicCtl_Change);

            // pnlLabel
            this.pnlLabel.AutoSize = true;
            this.pnlLabel.Controls.Add(this.pnlLabelSearch);
            this.pnlLabel.Controls.Add(this.panel13);
            this.pnlLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLabel.Location = new System.Drawing.Point(0, 3313);
            this.pnlLabel.Name = "pnlLabel";
            this.pnlLabel.Size = new System.Drawing.Size(391, 92);
            this.pnlLabel.TabIndex = 58;

            // pnlLabelSearch
            this.pnlLabelSearch.Controls.Add(this.btnLabel);
            this.pnlLabelSearch.Controls.Add(this.lblSelectedLabel);
            this.pnlLabelSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLabelSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlLabelSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlLabelSearch.Name = "pnlLabelSearch";
            this.pnlLabelSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlLabelSearch.Size = new System.Drawing.Size(391, 60);
            this.pnlLabelSearch.TabIndex = 6;
            this.pnlLabelSearch.Visible = false;

            // btnLabel
            this.btnLabel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnLabel.BackgroundImage")));
            this.btnLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnLabel.BackgroundSize = 0;
            this.btnLabel.DisabledImage = null;
            this.btnLabel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnLabel.EnabledImage = null;
            this.btnLabel.FillColor = System.Drawing.Color.Transparent;
            this.btnLabel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnLabel.FlatAppearance.BorderSize = 0;
            this.btnLabel.Location = new System.Drawing.Point(231, 30);
            this.btnLabel.Margin = new System.Windows.Forms.Padding(4);
            this.btnLabel.Name = "btnLabel";
            this.btnLabel.Size = new System.Drawing.Size(160, 30);
            this.btnLabel.Style = ButtonStyle.Accented;
            this.btnLabel.TabIndex = 2;
            this.btnLabel.Text = "||ラベル選択||";
            this.btnLabel.UseVisualStyleBackColor = true;
            this.btnLabel.Click += new System.EventHandler(this.btnLabel_Click);

            // lblSelectedLabel
            lblSelectedLabel.Dock = System.Windows.Forms.DockStyle.Top;
            lblSelectedLabel.Location = new System.Drawing.Point(10, 0);
            lblSelectedLabel.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            lblSelectedLabel.Name = "lblSelectedLabel";
            lblSelectedLabel.Size = new System.Drawing.Size(381, 30);
            lblSelectedLabel.TabIndex = 6;
            lblSelectedLabel.Text = "||検索ラベル||";
            lblSelectedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lblSelectedLabel.Click += new System.EventHandler(this.lblSelectedLabel_Click);

            // panel13
            this.panel13.Controls.Add(this.pnlLabel2);
            this.panel13.Controls.Add(this.chkLabel);
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Location = new System.Drawing.Point(0, 0);
            this.panel13.Margin = new System.Windows.Forms.Padding(4);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(391, 32);
            this.panel13.TabIndex = 5;

            // pnlLabel2
            this.pnlLabel2.AutoScrollControlIntoView = true;
            this.pnlLabel2.BackColor = System.Drawing.Color.Transparent;
            this.pnlLabel2.BorderColor = System.Drawing.Color.Black;
            this.pnlLabel2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlLabel2.BorderWidth = 0;
            this.pnlLabel2.Curvature = 0;
            this.pnlLabel2.Cutting = 0;
            this.pnlLabel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlLabel2.FillColor = System.Drawing.Color.Transparent;
            this.pnlLabel2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlLabel2.FillColor2Position = 0.5F;
            this.pnlLabel2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlLabel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlLabel2.Location = new System.Drawing.Point(64, 0);
            this.pnlLabel2.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.pnlLabel2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlLabel2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlLabel2.MouseWheelEnabled = true;
            this.pnlLabel2.Name = "pnlLabel2";
            this.pnlLabel2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlLabel2.SeparatorWidth = 1;
            this.pnlLabel2.ShowHSeparator = true;
            this.pnlLabel2.ShowVSeparator = false;
            this.pnlLabel2.Size = new System.Drawing.Size(327, 32);
            this.pnlLabel2.TabIndex = 5;
            this.pnlLabel2.UseCurvatureLeftBottom = true;
            this.pnlLabel2.UseCurvatureLeftTop = true;
            this.pnlLabel2.UseCurvatureRightBottom = true;
            this.pnlLabel2.UseCurvatureRightTop = true;
            this.pnlLabel2.UseCuttingLeftBottom = true;
            this.pnlLabel2.UseCuttingLeftTop = true;
            this.pnlLabel2.UseCuttingRightBottom = true;
            this.pnlLabel2.UseCuttingRightTop = true;

            // chkLabel
            this.chkLabel.AutoSize = true;
            this.chkLabel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkLabel.BackgroundImage")));
            this.chkLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkLabel.FillColor = System.Drawing.Color.Transparent;
            this.chkLabel.FillColor2 = System.Drawing.Color.Transparent;
            this.chkLabel.Location = new System.Drawing.Point(0, 0);
            this.chkLabel.Margin = new System.Windows.Forms.Padding(4);
            this.chkLabel.Name = "chkLabel";
            this.chkLabel.PressColorRate = 80;
            this.chkLabel.Size = new System.Drawing.Size(64, 32);
            this.chkLabel.Style = ButtonStyle.Accented;
            this.chkLabel.TabIndex = 0;
            this.chkLabel.Text = "||ラベル||";
            this.chkLabel.UseVisualStyleBackColor = true;
            this.chkLabel.CheckedChanged += new System.EventHandler(this.basicCtl_Change);

            // pnlJointLabel
            this.pnlJointLabel.AutoSize = true;
            this.pnlJointLabel.Controls.Add(this.pnlJointLabelSearch);
            this.pnlJointLabel.Controls.Add(this.panel14);
            this.pnlJointLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlJointLabel.Location = new System.Drawing.Point(0, 3405);
            this.pnlJointLabel.Name = "pnlJointLabel";
            this.pnlJointLabel.Size = new System.Drawing.Size(391, 92);
            this.pnlJointLabel.TabIndex = 59;

            // pnlJointLabelSearch
            this.pnlJointLabelSearch.Controls.Add(this.btnJointLabel);
            this.pnlJointLabelSearch.Controls.Add(this.lblSelectedJointLabel);
            this.pnlJointLabelSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlJointLabelSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlJointLabelSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlJointLabelSearch.Name = "pnlJointLabelSearch";
            this.pnlJointLabelSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlJointLabelSearch.Size = new System.Drawing.Size(391, 60);
            this.pnlJointLabelSearch.TabIndex = 6;
            this.pnlJointLabelSearch.Visible = false;

            // btnJointLabel
            this.btnJointLabel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnJointLabel.BackgroundImage")));
            this.btnJointLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnJointLabel.BackgroundSize = 0;
            this.btnJointLabel.DisabledImage = null;
            this.btnJointLabel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnJointLabel.EnabledImage = null;
            this.btnJointLabel.FillColor = System.Drawing.Color.Transparent;
            this.btnJointLabel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnJointLabel.FlatAppearance.BorderSize = 0;
            this.btnJointLabel.Location = new System.Drawing.Point(231, 30);
            this.btnJointLabel.Margin = new System.Windows.Forms.Padding(4);
            this.btnJointLabel.Name = "btnJointLabel";
            this.btnJointLabel.Size = new System.Drawing.Size(160, 30);
            this.btnJointLabel.Style = ButtonStyle.Accented;
            this.btnJointLabel.TabIndex = 2;
            this.btnJointLabel.Text = "||継手ラベル選択||";
            this.btnJointLabel.UseVisualStyleBackColor = true;
            this.btnJointLabel.Click += new System.EventHandler(this.btnJointLabel_Click);

            // lblSelectedJointLabel
            lblSelectedJointLabel.Dock = System.Windows.Forms.DockStyle.Top;
            lblSelectedJointLabel.Location = new System.Drawing.Point(10, 0);
            lblSelectedJointLabel.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            lblSelectedJointLabel.Name = "lblSelectedJointLabel";
            lblSelectedJointLabel.Size = new System.Drawing.Size(381, 30);
            lblSelectedJointLabel.TabIndex = 6;
            lblSelectedJointLabel.Text = "||検索継手ラベル||";
            lblSelectedJointLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lblSelectedJointLabel.Click += new System.EventHandler(this.lblSelectedJointLabel_Click);

            // panel14
            this.panel14.Controls.Add(this.pnlJointLabel2);
            this.panel14.Controls.Add(this.chkJointLabel);
            this.panel14.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel14.Location = new System.Drawing.Point(0, 0);
            this.panel14.Margin = new System.Windows.Forms.Padding(4);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(391, 32);
            this.panel14.TabIndex = 5;

            // pnlJointLabel2
            this.pnlJointLabel2.AutoScrollControlIntoView = true;
            this.pnlJointLabel2.BackColor = System.Drawing.Color.Transparent;
            this.pnlJointLabel2.BorderColor = System.Drawing.Color.Black;
            this.pnlJointLabel2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlJointLabel2.BorderWidth = 0;
            this.pnlJointLabel2.Curvature = 0;
            this.pnlJointLabel2.Cutting = 0;
            this.pnlJointLabel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlJointLabel2.FillColor = System.Drawing.Color.Transparent;
            this.pnlJointLabel2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlJointLabel2.FillColor2Position = 0.5F;
            this.pnlJointLabel2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlJointLabel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlJointLabel2.Location = new System.Drawing.Point(88, 0);
            this.pnlJointLabel2.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.pnlJointLabel2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlJointLabel2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlJointLabel2.MouseWheelEnabled = true;
            this.pnlJointLabel2.Name = "pnlJointLabel2";
            this.pnlJointLabel2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlJointLabel2.SeparatorWidth = 1;
            this.pnlJointLabel2.ShowHSeparator = true;
            this.pnlJointLabel2.ShowVSeparator = false;
            this.pnlJointLabel2.Size = new System.Drawing.Size(303, 32);
            this.pnlJointLabel2.TabIndex = 5;
            this.pnlJointLabel2.UseCurvatureLeftBottom = true;
            this.pnlJointLabel2.UseCurvatureLeftTop = true;
            this.pnlJointLabel2.UseCurvatureRightBottom = true;
            this.pnlJointLabel2.UseCurvatureRightTop = true;
            this.pnlJointLabel2.UseCuttingLeftBottom = true;
            this.pnlJointLabel2.UseCuttingLeftTop = true;
            this.pnlJointLabel2.UseCuttingRightBottom = true;
            this.pnlJointLabel2.UseCuttingRightTop = true;

            // chkJointLabel
            this.chkJointLabel.AutoSize = true;
            this.chkJointLabel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkJointLabel.BackgroundImage")));
            this.chkJointLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkJointLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkJointLabel.FillColor = System.Drawing.Color.Transparent;
            this.chkJointLabel.FillColor2 = System.Drawing.Color.Transparent;
            this.chkJointLabel.Location = new System.Drawing.Point(0, 0);
            this.chkJointLabel.Margin = new System.Windows.Forms.Padding(4);
            this.chkJointLabel.Name = "chkJointLabel";
            this.chkJointLabel.PressColorRate = 80;
            this.chkJointLabel.Size = new System.Drawing.Size(88, 32);
            this.chkJointLabel.Style = ButtonStyle.Accented;
            this.chkJointLabel.TabIndex = 0;
            this.chkJointLabel.Text = "||継手ラベル||";
            this.chkJointLabel.UseVisualStyleBackColor = true;
            this.chkJointLabel.CheckedChanged += new System.EventHandler(this.basicCtl_Change);

            // pnlWireType
            this.pnlWireType.AutoSize = true;
            this.pnlWireType.Controls.Add(this.pnlWireTypeSearch);
            this.pnlWireType.Controls.Add(this.panel19);
            this.pnlWireType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireType.Location = new System.Drawing.Point(0, 3065);
            this.pnlWireType.Name = "pnlWireType";
            this.pnlWireType.Size = new System.Drawing.Size(391, 52);
            this.pnlWireType.TabIndex = 62;

            // pnlWireTypeSearch
            this.pnlWireTypeSearch.AutoSize = true;
            this.pnlWireTypeSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlWireTypeSearch.Controls.Add(this.wireTypes);
            this.pnlWireTypeSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireTypeSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlWireTypeSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWireTypeSearch.Name = "pnlWireTypeSearch";
            this.pnlWireTypeSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlWireTypeSearch.Size = new System.Drawing.Size(391, 20);
            this.pnlWireTypeSearch.TabIndex = 6;
            this.pnlWireTypeSearch.Visible = false;

            // wireTypes
            this.wireTypes.AutoSize = true;
            this.wireTypes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.wireTypes.Dock = System.Windows.Forms.DockStyle.Top;
            this.wireTypes.IsSingleSelect = false;
            this.wireTypes.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.wireTypes.Location = new System.Drawing.Point(10, 0);
            this.wireTypes.Margin = new System.Windows.Forms.Padding(4);
            this.wireTypes.MinimumSize = new System.Drawing.Size(0, 20);
            this.wireTypes.Name = "wireTypes";
            this.wireTypes.Size = new System.Drawing.Size(381, 20);
        }
    }
}
