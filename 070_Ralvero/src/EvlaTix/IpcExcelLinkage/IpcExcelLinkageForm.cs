/*
 * Sets up part of the search-condition side panel of this form. Each condition group has a
 * 32-pixel header row, holding a check button wired to ctl_Change and a filler panel, above a
 * 60-pixel search row that starts hidden. The search row holds a select button with its own click
 * handler and a label that handles double-click.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Svc;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Views;
using GalleVio.AzureDb.QueryObjects;
using KomMicsClient;
using KomMicsClient.Linkage;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Models;
using GalleVio;
using GalleVio.AzureDb.AsrsModels;
using GalleVio.AzureDb.Sequel;
using KomMicsClient.QueryViews;
using EvlaTix.IpcLib.Claims;
using KomMicsClient.LinkageViews;
using static GalleVio.Models.Consts;
using GalleVio.Exceptions;
using GalleVio.Data.Statistics;
using GalleVio.AzureDb.Sequel.Extensions;
using KomMicsViewer.Views;
using GalleVio.AzureDb.QueryViews;

namespace EvlaTix.IpcExcelLinkage
{
    public partial class IpcExcelLinkageForm : MdiChildFormBase
    , IIpcExcelLinkageForm<AiAlarmSearchCondition>
    , IIpcExcelLinkageForm<ProductionVolumeSearchCondition>
    , IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>
    , IIpcExcelLinkageForm<McPowerOnOffSearchCondition>
    , IIpcExcelLinkageForm<MeasStartEndSearchCondition>
    , IIpcExcelLinkageForm<AggregateSearchCondition>
    , IIpcExcelLinkageForm<ProcessStopSearchCondition>
    , IIpcExcelLinkageForm<ProcessPauseSearchCondition>
    , IIpcExcelLinkageForm<ProcessStartSearchCondition>
    , IIpcExcelLinkageForm<LatestWeldingConditionSearchCondition>
    , IIpcExcelLinkageForm<WeldingConditionSearchCondition>
    , IIpcExcelLinkageForm<CuttingConditionSearchCondition>
    , IIpcExcelLinkageForm<LatestCuttingConditionSearchCondition>
    , INameAndValuesGetMethod
    , IIpcExcelLinkageForm<ProcessEndSearchCondition>
    , IIpcExcelLinkageForm<AlarmSearchCondition>
    {
        /// <summary>
        /// Groups dock to the top, 92 pixels tall each (32 + 60), so their designer Y positions
        /// step by 92: 1239, 1331, 1423, 1515, 1607. Heat treatment is 52 pixels (32 + 20) because
        /// its check list starts 20 pixels tall. Images come from this form's resources.
        /// </summary>
        private void InitializeComponentPart2()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(IpcExcelLinkageForm));
            this.chkWorkPartsName.UseVisualStyleBackColor = true;
            this.chkWorkPartsName.CheckedChanged += new System.EventHandler(this.ctl_Change);

            // 
            // pnlWorkId
            // 
            this.pnlWorkId.AutoSize = true;
            this.pnlWorkId.Controls.Add(this.pnlWorkIdSearch);
            this.pnlWorkId.Controls.Add(this.panel22);
            this.pnlWorkId.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkId.Location = new System.Drawing.Point(6, 1607);
            this.pnlWorkId.Name = "pnlWorkId";
            this.pnlWorkId.Size = new System.Drawing.Size(312, 92);
            this.pnlWorkId.TabIndex = 44;
            // 
            // pnlWorkIdSearch
            // 
            this.pnlWorkIdSearch.Controls.Add(this.btnWorkId);
            this.pnlWorkIdSearch.Controls.Add(this.lblSelectedWorkId);
            this.pnlWorkIdSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkIdSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlWorkIdSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWorkIdSearch.Name = "pnlWorkIdSearch";
            this.pnlWorkIdSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlWorkIdSearch.Size = new System.Drawing.Size(312, 60);
            this.pnlWorkIdSearch.TabIndex = 6;
            this.pnlWorkIdSearch.Visible = false;
            // 
            // btnWorkId
            // 
            this.btnWorkId.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWorkId.BackgroundImage")));
            this.btnWorkId.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWorkId.BackgroundSize = 0;
            this.btnWorkId.DisabledImage = null;
            this.btnWorkId.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnWorkId.EnabledImage = null;
            this.btnWorkId.FillColor = System.Drawing.Color.Transparent;
            this.btnWorkId.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWorkId.FlatAppearance.BorderSize = 0;
            this.btnWorkId.Location = new System.Drawing.Point(152, 30);
            this.btnWorkId.Margin = new System.Windows.Forms.Padding(4);
            this.btnWorkId.Name = "btnWorkId";
            this.btnWorkId.Size = new System.Drawing.Size(160, 30);
            this.btnWorkId.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnWorkId.TabIndex = 2;
            this.btnWorkId.Text = "||ワークID選択||";
            this.btnWorkId.UseVisualStyleBackColor = true;
            this.btnWorkId.Click += new System.EventHandler(this.btnWorkID_Click);
            // 
            // lblSelectedWorkId
            // 
            this.lblSelectedWorkId.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedWorkId.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedWorkId.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedWorkId.Name = "lblSelectedWorkId";
            this.lblSelectedWorkId.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedWorkId.TabIndex = 6;
            this.lblSelectedWorkId.Text = "||検索ワークId||";
            this.lblSelectedWorkId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedWorkId.DoubleClick += new System.EventHandler(this.lblSelectedWorkId_DoubleClick);
            // 
            // panel22
            // 
            this.panel22.Controls.Add(this.panelEx11);
            this.panel22.Controls.Add(this.chkWorkId);
            this.panel22.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel22.Location = new System.Drawing.Point(0, 0);
            this.panel22.Margin = new System.Windows.Forms.Padding(4);
            this.panel22.Name = "panel22";
            this.panel22.Size = new System.Drawing.Size(312, 32);
            this.panel22.TabIndex = 5;
            // 
            // panelEx11
            // 
            this.panelEx11.AutoScrollControlIntoView = true;
            this.panelEx11.BackColor = System.Drawing.Color.Transparent;
            this.panelEx11.BorderColor = System.Drawing.Color.Black;
            this.panelEx11.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx11.BorderWidth = 0;
            this.panelEx11.Curvature = 0;
            this.panelEx11.Cutting = 0;
            this.panelEx11.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx11.FillColor = System.Drawing.Color.Transparent;
            this.panelEx11.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx11.FillColor2Position = 0.5F;
            this.panelEx11.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx11.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx11.Location = new System.Drawing.Point(129, 0);
            this.panelEx11.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx11.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx11.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx11.MouseWheelEnabled = true;
            this.panelEx11.Name = "panelEx11";
            this.panelEx11.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx11.SeparatorWidth = 1;
            this.panelEx11.ShowHSeparator = true;
            this.panelEx11.ShowVSeparator = false;
            this.panelEx11.Size = new System.Drawing.Size(183, 32);
            this.panelEx11.TabIndex = 5;
            this.panelEx11.UseCurvatureLeftBottom = true;
            this.panelEx11.UseCurvatureLeftTop = true;
            this.panelEx11.UseCurvatureRightBottom = true;
            this.panelEx11.UseCurvatureRightTop = true;
            this.panelEx11.UseCuttingLeftBottom = true;
            this.panelEx11.UseCuttingLeftTop = true;
            this.panelEx11.UseCuttingRightBottom = true;
            this.panelEx11.UseCuttingRightTop = true;
            // 
            // chkWorkId
            // 
            this.chkWorkId.AutoSize = true;
            this.chkWorkId.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWorkId.BackgroundImage")));
            this.chkWorkId.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWorkId.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkWorkId.FillColor = System.Drawing.Color.Transparent;
            this.chkWorkId.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWorkId.Location = new System.Drawing.Point(0, 0);
            this.chkWorkId.Margin = new System.Windows.Forms.Padding(4);
            this.chkWorkId.Name = "chkWorkId";
            this.chkWorkId.PressColorRate = 80;
            this.chkWorkId.Size = new System.Drawing.Size(129, 32);
            this.chkWorkId.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkWorkId.TabIndex = 0;
            this.chkWorkId.Text = "||ワークID||";
            this.chkWorkId.UseVisualStyleBackColor = true;
            this.chkWorkId.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlPauseFactor
            // 
            this.pnlPauseFactor.AutoSize = true;
            this.pnlPauseFactor.Controls.Add(this.pnlPauseFactorSearch);
            this.pnlPauseFactor.Controls.Add(this.panel27);
            this.pnlPauseFactor.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPauseFactor.Location = new System.Drawing.Point(6, 1515);
            this.pnlPauseFactor.Name = "pnlPauseFactor";
            this.pnlPauseFactor.Size = new System.Drawing.Size(312, 92);
            this.pnlPauseFactor.TabIndex = 33;
            // 
            // pnlPauseFactorSearch
            // 
            this.pnlPauseFactorSearch.Controls.Add(this.btnPauseFactor);
            this.pnlPauseFactorSearch.Controls.Add(this.lblSelectedPauseFactor);
            this.pnlPauseFactorSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPauseFactorSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlPauseFactorSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlPauseFactorSearch.Name = "pnlPauseFactorSearch";
            this.pnlPauseFactorSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlPauseFactorSearch.Size = new System.Drawing.Size(312, 60);
            this.pnlPauseFactorSearch.TabIndex = 21;
            this.pnlPauseFactorSearch.Visible = false;
            // 
            // btnPauseFactor
            // 
            this.btnPauseFactor.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPauseFactor.BackgroundImage")));
            this.btnPauseFactor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPauseFactor.BackgroundSize = 0;
            this.btnPauseFactor.DisabledImage = null;
            this.btnPauseFactor.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnPauseFactor.EnabledImage = null;
            this.btnPauseFactor.FillColor = System.Drawing.Color.Transparent;
            this.btnPauseFactor.FillColor2 = System.Drawing.Color.Transparent;
            this.btnPauseFactor.FlatAppearance.BorderSize = 0;
            this.btnPauseFactor.Location = new System.Drawing.Point(152, 30);
            this.btnPauseFactor.Margin = new System.Windows.Forms.Padding(4);
            this.btnPauseFactor.Name = "btnPauseFactor";
            this.btnPauseFactor.Size = new System.Drawing.Size(160, 30);
            this.btnPauseFactor.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnPauseFactor.TabIndex = 2;
            this.btnPauseFactor.Text = "||停止要因選択||";
            this.btnPauseFactor.UseVisualStyleBackColor = true;
            this.btnPauseFactor.Click += new System.EventHandler(this.btnPauseFactor_Click);
            // 
            // lblSelectedPauseFactor
            // 
            this.lblSelectedPauseFactor.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedPauseFactor.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedPauseFactor.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedPauseFactor.Name = "lblSelectedPauseFactor";
            this.lblSelectedPauseFactor.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedPauseFactor.TabIndex = 6;
            this.lblSelectedPauseFactor.Text = "||検索停止要因||";
            this.lblSelectedPauseFactor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedPauseFactor.DoubleClick += new System.EventHandler(this.lblSelectedPauseFactor_DoubleClick);
            // 
            // panel27
            // 
            this.panel27.Controls.Add(this.panelEx14);
            this.panel27.Controls.Add(this.chkPauseFactor);
            this.panel27.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel27.Location = new System.Drawing.Point(0, 0);
            this.panel27.Margin = new System.Windows.Forms.Padding(4);
            this.panel27.Name = "panel27";
            this.panel27.Size = new System.Drawing.Size(312, 32);
            this.panel27.TabIndex = 18;
            // 
            // panelEx14
            // 
            this.panelEx14.AutoScrollControlIntoView = true;
            this.panelEx14.BackColor = System.Drawing.Color.Transparent;
            this.panelEx14.BorderColor = System.Drawing.Color.Black;
            this.panelEx14.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx14.BorderWidth = 0;
            this.panelEx14.Curvature = 0;
            this.panelEx14.Cutting = 0;
            this.panelEx14.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx14.FillColor = System.Drawing.Color.Transparent;
            this.panelEx14.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx14.FillColor2Position = 0.5F;
            this.panelEx14.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx14.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx14.Location = new System.Drawing.Point(148, 0);
            this.panelEx14.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx14.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx14.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx14.MouseWheelEnabled = true;
            this.panelEx14.Name = "panelEx14";
            this.panelEx14.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx14.SeparatorWidth = 1;
            this.panelEx14.ShowHSeparator = true;
            this.panelEx14.ShowVSeparator = false;
            this.panelEx14.Size = new System.Drawing.Size(164, 32);
            this.panelEx14.TabIndex = 5;
            this.panelEx14.UseCurvatureLeftBottom = true;
            this.panelEx14.UseCurvatureLeftTop = true;
            this.panelEx14.UseCurvatureRightBottom = true;
            this.panelEx14.UseCurvatureRightTop = true;
            this.panelEx14.UseCuttingLeftBottom = true;
            this.panelEx14.UseCuttingLeftTop = true;
            this.panelEx14.UseCuttingRightBottom = true;
            this.panelEx14.UseCuttingRightTop = true;
            // 
            // chkPauseFactor
            // 
            this.chkPauseFactor.AutoSize = true;
            this.chkPauseFactor.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkPauseFactor.BackgroundImage")));
            this.chkPauseFactor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkPauseFactor.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkPauseFactor.FillColor = System.Drawing.Color.Transparent;
            this.chkPauseFactor.FillColor2 = System.Drawing.Color.Transparent;
            this.chkPauseFactor.Location = new System.Drawing.Point(0, 0);
            this.chkPauseFactor.Margin = new System.Windows.Forms.Padding(4);
            this.chkPauseFactor.Name = "chkPauseFactor";
            this.chkPauseFactor.PressColorRate = 80;
            this.chkPauseFactor.Size = new System.Drawing.Size(148, 32);
            this.chkPauseFactor.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkPauseFactor.TabIndex = 0;
            this.chkPauseFactor.Text = "||停止要因||";
            this.chkPauseFactor.UseVisualStyleBackColor = true;
            this.chkPauseFactor.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlPcName
            // 
            this.pnlPcName.AutoSize = true;
            this.pnlPcName.Controls.Add(this.pnlPcNameSearch);
            this.pnlPcName.Controls.Add(this.panel24);
            this.pnlPcName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPcName.Location = new System.Drawing.Point(6, 1423);
            this.pnlPcName.Name = "pnlPcName";
            this.pnlPcName.Size = new System.Drawing.Size(312, 92);
            this.pnlPcName.TabIndex = 32;
            // 
            // pnlPcNameSearch
            // 
            this.pnlPcNameSearch.Controls.Add(this.btnPcName);
            this.pnlPcNameSearch.Controls.Add(this.lblSelectedPcName);
            this.pnlPcNameSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPcNameSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlPcNameSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlPcNameSearch.Name = "pnlPcNameSearch";
            this.pnlPcNameSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlPcNameSearch.Size = new System.Drawing.Size(312, 60);
            this.pnlPcNameSearch.TabIndex = 6;
            this.pnlPcNameSearch.Visible = false;
            // 
            // btnPcName
            // 
            this.btnPcName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPcName.BackgroundImage")));
            this.btnPcName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPcName.BackgroundSize = 0;
            this.btnPcName.DisabledImage = null;
            this.btnPcName.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnPcName.EnabledImage = null;
            this.btnPcName.FillColor = System.Drawing.Color.Transparent;
            this.btnPcName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnPcName.FlatAppearance.BorderSize = 0;
            this.btnPcName.Location = new System.Drawing.Point(152, 30);
            this.btnPcName.Margin = new System.Windows.Forms.Padding(4);
            this.btnPcName.Name = "btnPcName";
            this.btnPcName.Size = new System.Drawing.Size(160, 30);
            this.btnPcName.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnPcName.TabIndex = 2;
            this.btnPcName.Text = "||PC名選択||";
            this.btnPcName.UseVisualStyleBackColor = true;
            this.btnPcName.Click += new System.EventHandler(this.btnPcName_Click);
            // 
            // lblSelectedPcName
            // 
            this.lblSelectedPcName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedPcName.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedPcName.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedPcName.Name = "lblSelectedPcName";
            this.lblSelectedPcName.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedPcName.TabIndex = 6;
            this.lblSelectedPcName.Text = "||検索PC名||";
            this.lblSelectedPcName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedPcName.DoubleClick += new System.EventHandler(this.lblSelectedPcName_DoubleClick);
            // 
            // panel24
            // 
            this.panel24.Controls.Add(this.panelEx13);
            this.panel24.Controls.Add(this.chkPcName);
            this.panel24.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel24.Location = new System.Drawing.Point(0, 0);
            this.panel24.Margin = new System.Windows.Forms.Padding(4);
            this.panel24.Name = "panel24";
            this.panel24.Size = new System.Drawing.Size(312, 32);
            this.panel24.TabIndex = 5;
            // 
            // panelEx13
            // 
            this.panelEx13.AutoScrollControlIntoView = true;
            this.panelEx13.BackColor = System.Drawing.Color.Transparent;
            this.panelEx13.BorderColor = System.Drawing.Color.Black;
            this.panelEx13.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx13.BorderWidth = 0;
            this.panelEx13.Curvature = 0;
            this.panelEx13.Cutting = 0;
            this.panelEx13.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx13.FillColor = System.Drawing.Color.Transparent;
            this.panelEx13.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx13.FillColor2Position = 0.5F;
            this.panelEx13.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx13.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx13.Location = new System.Drawing.Point(108, 0);
            this.panelEx13.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx13.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx13.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx13.MouseWheelEnabled = true;
            this.panelEx13.Name = "panelEx13";
            this.panelEx13.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx13.SeparatorWidth = 1;
            this.panelEx13.ShowHSeparator = true;
            this.panelEx13.ShowVSeparator = false;
            this.panelEx13.Size = new System.Drawing.Size(204, 32);
            this.panelEx13.TabIndex = 5;
            this.panelEx13.UseCurvatureLeftBottom = true;
            this.panelEx13.UseCurvatureLeftTop = true;
            this.panelEx13.UseCurvatureRightBottom = true;
            this.panelEx13.UseCurvatureRightTop = true;
            this.panelEx13.UseCuttingLeftBottom = true;
            this.panelEx13.UseCuttingLeftTop = true;
            this.panelEx13.UseCuttingRightBottom = true;
            this.panelEx13.UseCuttingRightTop = true;
            // 
            // chkPcName
            // 
            this.chkPcName.AutoSize = true;
            this.chkPcName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkPcName.BackgroundImage")));
            this.chkPcName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkPcName.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkPcName.FillColor = System.Drawing.Color.Transparent;
            this.chkPcName.FillColor2 = System.Drawing.Color.Transparent;
            this.chkPcName.Location = new System.Drawing.Point(0, 0);
            this.chkPcName.Margin = new System.Windows.Forms.Padding(4);
            this.chkPcName.Name = "chkPcName";
            this.chkPcName.PressColorRate = 80;
            this.chkPcName.Size = new System.Drawing.Size(108, 32);
            this.chkPcName.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkPcName.TabIndex = 0;
            this.chkPcName.Text = "||PC名||";
            this.chkPcName.UseVisualStyleBackColor = true;
            this.chkPcName.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlAlarmContent
            // 
            this.pnlAlarmContent.AutoSize = true;
            this.pnlAlarmContent.Controls.Add(this.pnlAlarmContentSearch);
            this.pnlAlarmContent.Controls.Add(this.panel20);
            this.pnlAlarmContent.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmContent.Location = new System.Drawing.Point(6, 1331);
            this.pnlAlarmContent.Name = "pnlAlarmContent";
            this.pnlAlarmContent.Size = new System.Drawing.Size(312, 92);
            this.pnlAlarmContent.TabIndex = 30;
            // 
            // pnlAlarmContentSearch
            // 
            this.pnlAlarmContentSearch.Controls.Add(this.btnAlarmContent);
            this.pnlAlarmContentSearch.Controls.Add(this.lblSelectedAlarmContent);
            this.pnlAlarmContentSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmContentSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlAlarmContentSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlAlarmContentSearch.Name = "pnlAlarmContentSearch";
            this.pnlAlarmContentSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlAlarmContentSearch.Size = new System.Drawing.Size(312, 60);
            this.pnlAlarmContentSearch.TabIndex = 6;
            this.pnlAlarmContentSearch.Visible = false;
            // 
            // btnAlarmContent
            // 
            this.btnAlarmContent.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAlarmContent.BackgroundImage")));
            this.btnAlarmContent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAlarmContent.BackgroundSize = 0;
            this.btnAlarmContent.DisabledImage = null;
            this.btnAlarmContent.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnAlarmContent.EnabledImage = null;
            this.btnAlarmContent.FillColor = System.Drawing.Color.Transparent;
            this.btnAlarmContent.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAlarmContent.FlatAppearance.BorderSize = 0;
            this.btnAlarmContent.Location = new System.Drawing.Point(152, 30);
            this.btnAlarmContent.Margin = new System.Windows.Forms.Padding(4);
            this.btnAlarmContent.Name = "btnAlarmContent";
            this.btnAlarmContent.Size = new System.Drawing.Size(160, 30);
            this.btnAlarmContent.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAlarmContent.TabIndex = 2;
            this.btnAlarmContent.Text = "||アラーム内容選択||";
            this.btnAlarmContent.UseVisualStyleBackColor = true;
            this.btnAlarmContent.Click += new System.EventHandler(this.btnAlarmContent_Click);
            // 
            // lblSelectedAlarmContent
            // 
            this.lblSelectedAlarmContent.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedAlarmContent.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedAlarmContent.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedAlarmContent.Name = "lblSelectedAlarmContent";
            this.lblSelectedAlarmContent.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedAlarmContent.TabIndex = 6;
            this.lblSelectedAlarmContent.Text = "||検索アラーム番号||";
            this.lblSelectedAlarmContent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedAlarmContent.DoubleClick += new System.EventHandler(this.lblSelectedAlarmContent_DoubleClick);
            // 
            // panel20
            // 
            this.panel20.Controls.Add(this.panelEx9);
            this.panel20.Controls.Add(this.chkAlarmContent);
            this.panel20.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel20.Location = new System.Drawing.Point(0, 0);
            this.panel20.Margin = new System.Windows.Forms.Padding(4);
            this.panel20.Name = "panel20";
            this.panel20.Size = new System.Drawing.Size(312, 32);
            this.panel20.TabIndex = 5;
            // 
            // panelEx9
            // 
            this.panelEx9.AutoScrollControlIntoView = true;
            this.panelEx9.BackColor = System.Drawing.Color.Transparent;
            this.panelEx9.BorderColor = System.Drawing.Color.Black;
            this.panelEx9.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx9.BorderWidth = 0;
            this.panelEx9.Curvature = 0;
            this.panelEx9.Cutting = 0;
            this.panelEx9.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx9.FillColor = System.Drawing.Color.Transparent;
            this.panelEx9.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx9.FillColor2Position = 0.5F;
            this.panelEx9.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx9.Location = new System.Drawing.Point(173, 0);
            this.panelEx9.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx9.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx9.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx9.MouseWheelEnabled = true;
            this.panelEx9.Name = "panelEx9";
            this.panelEx9.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx9.SeparatorWidth = 1;
            this.panelEx9.ShowHSeparator = true;
            this.panelEx9.ShowVSeparator = false;
            this.panelEx9.Size = new System.Drawing.Size(139, 32);
            this.panelEx9.TabIndex = 5;
            this.panelEx9.UseCurvatureLeftBottom = true;
            this.panelEx9.UseCurvatureLeftTop = true;
            this.panelEx9.UseCurvatureRightBottom = true;
            this.panelEx9.UseCurvatureRightTop = true;
            this.panelEx9.UseCuttingLeftBottom = true;
            this.panelEx9.UseCuttingLeftTop = true;
            this.panelEx9.UseCuttingRightBottom = true;
            this.panelEx9.UseCuttingRightTop = true;
            // 
            // chkAlarmContent
            // 
            this.chkAlarmContent.AutoSize = true;
            this.chkAlarmContent.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAlarmContent.BackgroundImage")));
            this.chkAlarmContent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkAlarmContent.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkAlarmContent.FillColor = System.Drawing.Color.Transparent;
            this.chkAlarmContent.FillColor2 = System.Drawing.Color.Transparent;
            this.chkAlarmContent.Location = new System.Drawing.Point(0, 0);
            this.chkAlarmContent.Margin = new System.Windows.Forms.Padding(4);
            this.chkAlarmContent.Name = "chkAlarmContent";
            this.chkAlarmContent.PressColorRate = 80;
            this.chkAlarmContent.Size = new System.Drawing.Size(173, 32);
            this.chkAlarmContent.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkAlarmContent.TabIndex = 0;
            this.chkAlarmContent.Text = "||アラーム内容||";
            this.chkAlarmContent.UseVisualStyleBackColor = true;
            this.chkAlarmContent.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlAlarmNo
            // 
            this.pnlAlarmNo.AutoSize = true;
            this.pnlAlarmNo.Controls.Add(this.pnlAlarmNoSearch);
            this.pnlAlarmNo.Controls.Add(this.panel16);
            this.pnlAlarmNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmNo.Location = new System.Drawing.Point(6, 1239);
            this.pnlAlarmNo.Name = "pnlAlarmNo";
            this.pnlAlarmNo.Size = new System.Drawing.Size(312, 92);
            this.pnlAlarmNo.TabIndex = 29;
            // 
            // pnlAlarmNoSearch
            // 
            this.pnlAlarmNoSearch.Controls.Add(this.btnAlarmNo);
            this.pnlAlarmNoSearch.Controls.Add(this.lblSelectedAlarmNo);
            this.pnlAlarmNoSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmNoSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlAlarmNoSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlAlarmNoSearch.Name = "pnlAlarmNoSearch";
            this.pnlAlarmNoSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlAlarmNoSearch.Size = new System.Drawing.Size(312, 60);
            this.pnlAlarmNoSearch.TabIndex = 6;
            this.pnlAlarmNoSearch.Visible = false;
            // 
            // btnAlarmNo
            // 
            this.btnAlarmNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAlarmNo.BackgroundImage")));
            this.btnAlarmNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAlarmNo.BackgroundSize = 0;
            this.btnAlarmNo.DisabledImage = null;
            this.btnAlarmNo.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnAlarmNo.EnabledImage = null;
            this.btnAlarmNo.FillColor = System.Drawing.Color.Transparent;
            this.btnAlarmNo.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAlarmNo.FlatAppearance.BorderSize = 0;
            this.btnAlarmNo.Location = new System.Drawing.Point(152, 30);
            this.btnAlarmNo.Margin = new System.Windows.Forms.Padding(4);
            this.btnAlarmNo.Name = "btnAlarmNo";
            this.btnAlarmNo.Size = new System.Drawing.Size(160, 30);
            this.btnAlarmNo.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAlarmNo.TabIndex = 2;
            this.btnAlarmNo.Text = "||アラームNo選択||";
            this.btnAlarmNo.UseVisualStyleBackColor = true;
            this.btnAlarmNo.Click += new System.EventHandler(this.btnAlarmNo_Click);
            // 
            // lblSelectedAlarmNo
            // 
            this.lblSelectedAlarmNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedAlarmNo.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedAlarmNo.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedAlarmNo.Name = "lblSelectedAlarmNo";
            this.lblSelectedAlarmNo.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedAlarmNo.TabIndex = 6;
            this.lblSelectedAlarmNo.Text = "||検索アラームNo||";
            this.lblSelectedAlarmNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedAlarmNo.DoubleClick += new System.EventHandler(this.lblSelectedAlarmNo_DoubleClick);
            // 
            // panel16
            // 
            this.panel16.Controls.Add(this.panelEx6);
            this.panel16.Controls.Add(this.chkAlarmNo);
            this.panel16.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel16.Location = new System.Drawing.Point(0, 0);
            this.panel16.Margin = new System.Windows.Forms.Padding(4);
            this.panel16.Name = "panel16";
            this.panel16.Size = new System.Drawing.Size(312, 32);
            this.panel16.TabIndex = 5;
            // 
            // panelEx6
            // 
            this.panelEx6.AutoScrollControlIntoView = true;
            this.panelEx6.BackColor = System.Drawing.Color.Transparent;
            this.panelEx6.BorderColor = System.Drawing.Color.Black;
            this.panelEx6.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx6.BorderWidth = 0;
            this.panelEx6.Curvature = 0;
            this.panelEx6.Cutting = 0;
            this.panelEx6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx6.FillColor = System.Drawing.Color.Transparent;
            this.panelEx6.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx6.FillColor2Position = 0.5F;
            this.panelEx6.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx6.Location = new System.Drawing.Point(154, 0);
            this.panelEx6.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx6.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx6.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx6.MouseWheelEnabled = true;
            this.panelEx6.Name = "panelEx6";
            this.panelEx6.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx6.SeparatorWidth = 1;
            this.panelEx6.ShowHSeparator = true;
            this.panelEx6.ShowVSeparator = false;
            this.panelEx6.Size = new System.Drawing.Size(158, 32);
            this.panelEx6.TabIndex = 5;
            this.panelEx6.UseCurvatureLeftBottom = true;
            this.panelEx6.UseCurvatureLeftTop = true;
            this.panelEx6.UseCurvatureRightBottom = true;
            this.panelEx6.UseCurvatureRightTop = true;
            this.panelEx6.UseCuttingLeftBottom = true;
            this.panelEx6.UseCuttingLeftTop = true;
            this.panelEx6.UseCuttingRightBottom = true;
            this.panelEx6.UseCuttingRightTop = true;
            // 
            // chkAlarmNo
            // 
            this.chkAlarmNo.AutoSize = true;
            this.chkAlarmNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAlarmNo.BackgroundImage")));
            this.chkAlarmNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkAlarmNo.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkAlarmNo.FillColor = System.Drawing.Color.Transparent;
            this.chkAlarmNo.FillColor2 = System.Drawing.Color.Transparent;
            this.chkAlarmNo.Location = new System.Drawing.Point(0, 0);
            this.chkAlarmNo.Margin = new System.Windows.Forms.Padding(4);
            this.chkAlarmNo.Name = "chkAlarmNo";
            this.chkAlarmNo.PressColorRate = 80;
            this.chkAlarmNo.Size = new System.Drawing.Size(154, 32);
            this.chkAlarmNo.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkAlarmNo.TabIndex = 0;
            this.chkAlarmNo.Text = "||アラームNo||";
            this.chkAlarmNo.UseVisualStyleBackColor = true;
            this.chkAlarmNo.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlHeatTreatment
            // 
            this.pnlHeatTreatment.AutoSize = true;
            this.pnlHeatTreatment.Controls.Add(this.pnlHeatTreatmentSelect);
            this.pnlHeatTreatment.Controls.Add(this.pnlHeatTreatmentLabel);
            this.pnlHeatTreatment.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeatTreatment.Location = new System.Drawing.Point(6, 1081);
            this.pnlHeatTreatment.Name = "pnlHeatTreatment";
            this.pnlHeatTreatment.Size = new System.Drawing.Size(312, 52);
            this.pnlHeatTreatment.TabIndex = 27;
            // 
            // pnlHeatTreatmentSelect
            // 
            this.pnlHeatTreatmentSelect.AutoSize = true;
            this.pnlHeatTreatmentSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlHeatTreatmentSelect.Controls.Add(this.heatTreatmentChecks);
            this.pnlHeatTreatmentSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeatTreatmentSelect.Location = new System.Drawing.Point(0, 32);
            this.pnlHeatTreatmentSelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlHeatTreatmentSelect.Name = "pnlHeatTreatmentSelect";
            this.pnlHeatTreatmentSelect.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlHeatTreatmentSelect.Size = new System.Drawing.Size(312, 20);
            this.pnlHeatTreatmentSelect.TabIndex = 15;
            this.pnlHeatTreatmentSelect.Visible = false;
            // 
            // heatTreatmentChecks
            // 
            this.heatTreatmentChecks.AutoSize = true;
            this.heatTreatmentChecks.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.heatTreatmentChecks.Dock = System.Windows.Forms.DockStyle.Top;
            this.heatTreatmentChecks.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.heatTreatmentChecks.Location = new System.Drawing.Point(10, 0);
            this.heatTreatmentChecks.Margin = new System.Windows.Forms.Padding(4);
            this.heatTreatmentChecks.MinimumSize = new System.Drawing.Size(0, 20);
            this.heatTreatmentChecks.Name = "heatTreatmentChecks";
            this.heatTreatmentChecks.Size = new System.Drawing.Size(302, 20);
            this.heatTreatmentChecks.TabIndex = 7;
            // 
            // pnlHeatTreatmentLabel
            // 
            this.pnlHeatTreatmentLabel.Controls.Add(this.pnlHeatTreatmentPadding1);
            this.pnlHeatTreatmentLabel.Controls.Add(this.checkHeatTreatmentSelect);
            this.pnlHeatTreatmentLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeatTreatmentLabel.Location = new System.Drawing.Point(0, 0);
            this.pnlHeatTreatmentLabel.Margin = new System.Windows.Forms.Padding(4);
            this.pnlHeatTreatmentLabel.Name = "pnlHeatTreatmentLabel";
            this.pnlHeatTreatmentLabel.Size = new System.Drawing.Size(312, 32);
            this.pnlHeatTreatmentLabel.TabIndex = 14;
            // 
            // pnlHeatTreatmentPadding1
            // 
            this.pnlHeatTreatmentPadding1.AutoScrollControlIntoView = true;
            this.pnlHeatTreatmentPadding1.BackColor = System.Drawing.Color.Transparent;
            this.pnlHeatTreatmentPadding1.BorderColor = System.Drawing.Color.Black;
            this.pnlHeatTreatmentPadding1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlHeatTreatmentPadding1.BorderWidth = 0;
            this.pnlHeatTreatmentPadding1.Curvature = 0;
            this.pnlHeatTreatmentPadding1.Cutting = 0;
            this.pnlHeatTreatmentPadding1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlHeatTreatmentPadding1.FillColor = System.Drawing.Color.Transparent;
            this.pnlHeatTreatmentPadding1.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlHeatTreatmentPadding1.FillColor2Position = 0.5F;
            this.pnlHeatTreatmentPadding1.FillColor3 = System.Drawing.Color.Empty;
            this.pnlHeatTreatmentPadding1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlHeatTreatmentPadding1.Location = new System.Drawing.Point(171, 0);
            this.pnlHeatTreatmentPadding1.Margin = new System.Windows.Forms.Padding(4);
            this.pnlHeatTreatmentPadding1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlHeatTreatmentPadding1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlHeatTreatmentPadding1.MouseWheelEnabled = true;
            this.pnlHeatTreatmentPadding1.Name = "pnlHeatTreatmentPadding1";
            this.pnlHeatTreatmentPadding1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlHeatTreatmentPadding1.SeparatorWidth = 1;
            this.pnlHeatTreatmentPadding1.ShowHSeparator = true;
            this.pnlHeatTreatmentPadding1.ShowVSeparator = false;
            this.pnlHeatTreatmentPadding1.Size = new System.Drawing.Size(141, 32);
            this.pnlHeatTreatmentPadding1.TabIndex = 5;
            this.pnlHeatTreatmentPadding1.UseCurvatureLeftBottom = true;
            this.pnlHeatTreatmentPadding1.UseCurvatureLeftTop = true;
            this.pnlHeatTreatmentPadding1.UseCurvatureRightBottom = true;
            this.pnlHeatTreatmentPadding1.UseCurvatureRightTop = true;
            this.pnlHeatTreatmentPadding1.UseCuttingLeftBottom = true;
            this.pnlHeatTreatmentPadding1.UseCuttingLeftTop = true;
            this.pnlHeatTreatmentPadding1.UseCuttingRightBottom = true;
            this.pnlHeatTreatmentPadding1.UseCuttingRightTop = true;
            // 
            // checkHeatTreatmentSelect
            // 
            this.checkHeatTreatmentSelect.AutoSize = true;
            this.checkHeatTreatmentSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("checkHeatTreatmentSelect.BackgroundImage")));
            this.checkHeatTreatmentSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.checkHeatTreatmentSelect.Dock = System.Windows.Forms.DockStyle.Left;
            this.checkHeatTreatmentSelect.FillColor = System.Drawing.Color.Transparent;
            this.checkHeatTreatmentSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.checkHeatTreatmentSelect.Location = new System.Drawing.Point(0, 0);
            this.checkHeatTreatmentSelect.Margin = new System.Windows.Forms.Padding(4);
            this.checkHeatTreatmentSelect.Name = "checkHeatTreatmentSelect";
            this.checkHeatTreatmentSelect.PressColorRate = 80;
            this.checkHeatTreatmentSelect.Size = new System.Drawing.Size(171, 32);
            this.checkHeatTreatmentSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.checkHeatTreatmentSelect.TabIndex = 0;
            this.checkHeatTreatmentSelect.Text = "||熱処理記号||";
            this.checkHeatTreatmentSelect.UseVisualStyleBackColor = true;
            this.checkHeatTreatmentSelect.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlMaterial
            // 
            this.pnlMaterial.AutoSize = true;
            this.pnlMaterial.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMaterial.Controls.Add(this.pnlMaterialSelect);
            this.pnlMaterial.Controls.Add(this.pnlMaterialLabel);
            this.pnlMaterial.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMaterial.Location = new System.Drawing.Point(6, 989);
            this.pnlMaterial.Name = "pnlMaterial";
            this.pnlMaterial.Size = new System.Drawing.Size(312, 92);
            this.pnlMaterial.TabIndex = 26;
            // 
            // pnlMaterialSelect
            // 
            this.pnlMaterialSelect.Controls.Add(this.btnSelectMaterial);
            this.pnlMaterialSelect.Controls.Add(this.labelSelectedMaterial);
            this.pnlMaterialSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMaterialSelect.Location = new System.Drawing.Point(0, 32);
            this.pnlMaterialSelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMaterialSelect.Name = "pnlMaterialSelect";
            this.pnlMaterialSelect.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlMaterialSelect.Size = new System.Drawing.Size(312, 60);
            this.pnlMaterialSelect.TabIndex = 13;
            this.pnlMaterialSelect.Visible = false;
            // 
            // btnSelectMaterial
            // 
            this.btnSelectMaterial.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectMaterial.BackgroundImage")));
            this.btnSelectMaterial.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectMaterial.BackgroundSize = 0;
            this.btnSelectMaterial.DisabledImage = null;
            this.btnSelectMaterial.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnSelectMaterial.EnabledImage = null;
            this.btnSelectMaterial.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectMaterial.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSelectMaterial.FlatAppearance.BorderSize = 0;
            this.btnSelectMaterial.Location = new System.Drawing.Point(152, 30);
            this.btnSelectMaterial.Margin = new System.Windows.Forms.Padding(4);
            this.btnSelectMaterial.Name = "btnSelectMaterial";
            this.btnSelectMaterial.Size = new System.Drawing.Size(160, 30);
            this.btnSelectMaterial.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSelectMaterial.TabIndex = 3;
            this.btnSelectMaterial.Text = "||材質選択||";
            this.btnSelectMaterial.UseVisualStyleBackColor = true;
            this.btnSelectMaterial.Click += new System.EventHandler(this.btnSelectMaterial_Click);
            // 
            // labelSelectedMaterial
            // 
            this.labelSelectedMaterial.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelSelectedMaterial.Location = new System.Drawing.Point(10, 0);
            this.labelSelectedMaterial.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.labelSelectedMaterial.Name = "labelSelectedMaterial";
            this.labelSelectedMaterial.Size = new System.Drawing.Size(302, 30);
            this.labelSelectedMaterial.TabIndex = 7;
            this.labelSelectedMaterial.Text = "||選択材質||";
            this.labelSelectedMaterial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelSelectedMaterial.DoubleClick += new System.EventHandler(this.labelSelectedMaterial_DoubleClick);
            // 
            // pnlMaterialLabel
            // 
            this.pnlMaterialLabel.Controls.Add(this.pnlMaterialPadding2);
            this.pnlMaterialLabel.Controls.Add(this.checkMaterialSelect);
            this.pnlMaterialLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMaterialLabel.Location = new System.Drawing.Point(0, 0);
            this.pnlMaterialLabel.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMaterialLabel.Name = "pnlMaterialLabel";
            this.pnlMaterialLabel.Size = new System.Drawing.Size(312, 32);
            this.pnlMaterialLabel.TabIndex = 12;
            // 
            // pnlMaterialPadding2
            // 
            this.pnlMaterialPadding2.AutoScrollControlIntoView = true;
            this.pnlMaterialPadding2.BackColor = System.Drawing.Color.Transparent;
            this.pnlMaterialPadding2.BorderColor = System.Drawing.Color.Black;
            this.pnlMaterialPadding2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlMaterialPadding2.BorderWidth = 0;
            this.pnlMaterialPadding2.Curvature = 0;
            this.pnlMaterialPadding2.Cutting = 0;
            this.pnlMaterialPadding2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlMaterialPadding2.FillColor = System.Drawing.Color.Transparent;
            this.pnlMaterialPadding2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlMaterialPadding2.FillColor2Position = 0.5F;
            this.pnlMaterialPadding2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlMaterialPadding2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlMaterialPadding2.Location = new System.Drawing.Point(102, 0);
            this.pnlMaterialPadding2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMaterialPadding2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlMaterialPadding2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlMaterialPadding2.MouseWheelEnabled = true;
            this.pnlMaterialPadding2.Name = "pnlMaterialPadding2";
            this.pnlMaterialPadding2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMaterialPadding2.SeparatorWidth = 1;
            this.pnlMaterialPadding2.ShowHSeparator = true;
            this.pnlMaterialPadding2.ShowVSeparator = false;
            this.pnlMaterialPadding2.Size = new System.Drawing.Size(210, 32);
            this.pnlMaterialPadding2.TabIndex = 5;
            this.pnlMaterialPadding2.UseCurvatureLeftBottom = true;
            this.pnlMaterialPadding2.UseCurvatureLeftTop = true;
            this.pnlMaterialPadding2.UseCurvatureRightBottom = true;
            this.pnlMaterialPadding2.UseCurvatureRightTop = true;
            this.pnlMaterialPadding2.UseCuttingLeftBottom = true;
            this.pnlMaterialPadding2.UseCuttingLeftTop = true;
            this.pnlMaterialPadding2.UseCuttingRightBottom = true;
            this.pnlMaterialPadding2.UseCuttingRightTop = true;
            // 
            // checkMaterialSelect
            // 
            this.checkMaterialSelect.AutoSize = true;
            this.checkMaterialSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("checkMaterialSelect.BackgroundImage")));
            this.checkMaterialSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.checkMaterialSelect.Dock = System.Windows.Forms.DockStyle.Left;
            this.checkMaterialSelect.FillColor = System.Drawing.Color.Transparent;
            this.checkMaterialSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.checkMaterialSelect.Location = new System.Drawing.Point(0, 0);
            this.checkMaterialSelect.Margin = new System.Windows.Forms.Padding(4);
            this.checkMaterialSelect.Name = "checkMaterialSelect";
            this.checkMaterialSelect.PressColorRate = 80;
            this.checkMaterialSelect.Size = new System.Drawing.Size(102, 32);
            this.checkMaterialSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.checkMaterialSelect.TabIndex = 0;
            this.checkMaterialSelect.Text = "||材質||";
            this.checkMaterialSelect.UseVisualStyleBackColor = true;
            this.checkMaterialSelect.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlLubrication
            // 
            this.pnlLubrication.AutoSize = true;
            this.pnlLubrication.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlLubrication.Controls.Add(this.pnlLubricationSelect);
            this.pnlLubrication.Controls.Add(this.pnlLubricationLabel);
            this.pnlLubrication.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLubrication.Location = new System.Drawing.Point(6, 937);
            this.pnlLubrication.Name = "pnlLubrication";
            this.pnlLubrication.Size = new System.Drawing.Size(312, 52);
            this.pnlLubrication.TabIndex = 25;
            // 
            // pnlLubricationSelect
            // 
            this.pnlLubricationSelect.AutoSize = true;
            this.pnlLubricationSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlLubricationSelect.Controls.Add(this.lubricationChecks);
            this.pnlLubricationSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLubricationSelect.Location = new System.Drawing.Point(0, 32);
            this.pnlLubricationSelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlLubricationSelect.Name = "pnlLubricationSelect";
            this.pnlLubricationSelect.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlLubricationSelect.Size = new System.Drawing.Size(312, 20);
            this.pnlLubricationSelect.TabIndex = 9;
            this.pnlLubricationSelect.Visible = false;
            // 
            // lubricationChecks
            // 
            this.lubricationChecks.AutoSize = true;
            this.lubricationChecks.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lubricationChecks.Dock = System.Windows.Forms.DockStyle.Top;
            this.lubricationChecks.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.lubricationChecks.Location = new System.Drawing.Point(10, 0);
            this.lubricationChecks.Margin = new System.Windows.Forms.Padding(4);
            this.lubricationChecks.MinimumSize = new System.Drawing.Size(0, 20);
            this.lubricationChecks.Name = "lubricationChecks";
            this.lubricationChecks.Size = new System.Drawing.Size(302, 20);
            this.lubricationChecks.TabIndex = 8;
            // 
            // pnlLubricationLabel
            // 
            this.pnlLubricationLabel.Controls.Add(this.pnlPaddingLubrication2);
            this.pnlLubricationLabel.Controls.Add(this.checkLubricationSelect);
            this.pnlLubricationLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLubricationLabel.Location = new System.Drawing.Point(0, 0);
            this.pnlLubricationLabel.Margin = new System.Windows.Forms.Padding(4);
            this.pnlLubricationLabel.Name = "pnlLubricationLabel";
            this.pnlLubricationLabel.Size = new System.Drawing.Size(312, 32);
            this.pnlLubricationLabel.TabIndex = 8;
            // 
            // pnlPaddingLubrication2
            // 
            this.pnlPaddingLubrication2.AutoScrollControlIntoView = true;
            this.pnlPaddingLubrication2.BackColor = System.Drawing.Color.Transparent;
            this.pnlPaddingLubrication2.BorderColor = System.Drawing.Color.Black;
            this.pnlPaddingLubrication2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlPaddingLubrication2.BorderWidth = 0;
            this.pnlPaddingLubrication2.Curvature = 0;
            this.pnlPaddingLubrication2.Cutting = 0;
            this.pnlPaddingLubrication2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlPaddingLubrication2.FillColor = System.Drawing.Color.Transparent;
            this.pnlPaddingLubrication2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlPaddingLubrication2.FillColor2Position = 0.5F;
            this.pnlPaddingLubrication2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlPaddingLubrication2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlPaddingLubrication2.Location = new System.Drawing.Point(148, 0);
            this.pnlPaddingLubrication2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlPaddingLubrication2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlPaddingLubrication2.MouseOverBackColor = System.Drawing.Color.Empty;
        }
    }
}
