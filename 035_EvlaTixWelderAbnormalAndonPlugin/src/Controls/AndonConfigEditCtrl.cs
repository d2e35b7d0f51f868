/*
 * Edits the caution and warning settings for one machine's welder-abnormal pre-detection config,
 * using six value editors in a grid. The grid has a caution column and a warning column, each with
 * a row for current, voltage and load. ConfigToCtl copies each editor's Count and LvType from
 * Config's dictionaries, lets the editors load themselves, then redraws. CtlToConfig runs the same
 * steps in reverse. Config and McInfo must be assigned before ConfigToCtl runs, and every editor
 * change is forwarded through OnCtlChange.
 */
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Enums;
using GalleVio;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using GalleVio.AzureDb;

namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
   public class AndonConfigEditCtrl : ConfigCtlBase
   {
      private System.ComponentModel.IContainer components;
      private Ralvero.Common.UI.PanelEx panelEx1;
      private Ralvero.Common.UI.LinerPanel linerPanel1;
      private System.Windows.Forms.Label lblMcName;
      private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
      private System.Windows.Forms.Label label2;
      private System.Windows.Forms.Label label3;
      private System.Windows.Forms.Label label4;
      private System.Windows.Forms.Label lblC;
      private System.Windows.Forms.Label lblW;
      private AndonConfigValueEditCtrl ctrlCurrentC;
      private AndonConfigValueEditCtrl ctrlVoltC;
      private AndonConfigValueEditCtrl ctrlLoadC;
      private AndonConfigValueEditCtrl ctrlCurrentW;
      private AndonConfigValueEditCtrl ctrlVoltW;
      private AndonConfigValueEditCtrl ctrlLoadW;

      public KMLib.MachineInfo McInfo { get; set; } = new KMLib.MachineInfo();

      public AndonConfigEditCtrl()
      {
         this.InitializeComponent();

         // At design time the runtime setup is skipped, so the labels keep their designer
         // placeholder text.
         if( Program.IsDesignMode ) return;

         Gui.Init( this );
         ControlMixIn.ChangeFont(this);
         this.RefreshTabIndex();

         this.label2.Text = ResStr(1);
         this.label3.Text = ResStr(2);
         this.label4.Text = ResStr(3);
         this.lblC.Text = ResStr(4);
         this.lblW.Text = ResStr(5);
      }

      public WelderAbnormalPreDetConfig Config { get; set; }

      /// <summary>
      /// Builds a new list on every access. Passing the same six editors through it keeps their
      /// calls in step.
      /// </summary>
      private List<AndonConfigValueEditCtrl> ValueCtrls => new List<AndonConfigValueEditCtrl>() {
         ctrlCurrentC, ctrlVoltC, ctrlLoadC, ctrlCurrentW, ctrlVoltW, ctrlLoadW
      };

      /// <summary>
      /// Maps each trend type to its editor in the warning column. CautionCtrls does the same for
      /// the caution column.
      /// </summary>
      private Dictionary< CutResultTrendType, AndonConfigValueEditCtrl> WarningCtrls => new Dictionary<CutResultTrendType, AndonConfigValueEditCtrl>()
      {
         { CutResultTrendType.Current, ctrlCurrentW },
         { CutResultTrendType.Voltage, ctrlVoltW },
         { CutResultTrendType.Load, ctrlLoadW },
      };

      private Dictionary<CutResultTrendType, AndonConfigValueEditCtrl> CautionCtrls => new Dictionary<CutResultTrendType, AndonConfigValueEditCtrl>()
      {
         { CutResultTrendType.Current, ctrlCurrentC },
         { CutResultTrendType.Voltage, ctrlVoltC },
         { CutResultTrendType.Load, ctrlLoadC },
      };

      public override void ConfigToCtl()
      {
         // Reads the entry for each of the three trend types from Config's dictionaries, so all
         // three keys are looked up.
         this.WarningCtrls.ForEach( ( key, ctrl ) =>
         {
            ctrl.Count = this.Config.WarningCountDict[ key ];
            ctrl.LvType = this.Config.WarningLvDict[ key ];
         } );

         this.CautionCtrls.ForEach( ( key, ctrl ) =>
         {
            ctrl.Count = this.Config.CautionCountDict[ key ];
            ctrl.LvType = this.Config.CautionLvDict[ key ];
         } );

         // Runs after Count and LvType are set, so each editor loads its own state on top of those
         // values.
         this.ValueCtrls.ForEach( x => x.ConfigToCtl() );

         this.Draw();
      }

      private void Draw()
      {
         // Text colour is derived from the fixed backgrounds, yellow for caution and red for
         // warning, so the headers stay readable.
         this.lblC.ForeColor = ColorMixIn.BackToFore(this.lblC.BackColor);
         this.lblW.ForeColor = ColorMixIn.BackToFore(this.lblW.BackColor);

         this.lblMcName.Text = this.McInfo.McStr( "," );
      }


      public override void CtlToConfig()
      {
         // Editors save their own state first. After that, Count and LvType are copied by key into
         // the config dictionaries, overwriting the old entries.
         this.ValueCtrls.ForEach( x => x.CtlToConfig() );

         this.WarningCtrls.ForEach( ( key, ctrl ) =>
         {
            this.Config.WarningCountDict[ key ] = ctrl.Count;
            this.Config.WarningLvDict[ key ] = ctrl.LvType;
         } );

         this.CautionCtrls.ForEach( ( key, ctrl ) =>
         {
            this.Config.CautionCountDict[ key ] = ctrl.Count;
            this.Config.CautionLvDict[ key ] = ctrl.LvType;
         } );
      }

      /// <summary>
      /// This one handler is wired to the CtlChange event of all six editors and passes their
      /// DoCtlToConfig flag upward.
      /// </summary>
      private void ctrlCurrentC_CtlChange(object sender, Ralvero.Common.UI.ConfigCtlChangeEventArgs e)
      {
         OnCtlChange(e.DoCtlToConfig);
      }

      /// <summary>
      /// Looks up the localised string with the given number, filed under this class's name.
      /// </summary>
      private static string ResStr( int no) => ViewerPlugin.ResStr.Get(nameof(AndonConfigEditCtrl), no);

      protected override void Dispose( bool disposing )
      {
         if ( disposing && ( components != null ) )
         {
            components.Dispose();
         }
         base.Dispose( disposing );
      }

      /// <summary>
      /// Grid layout: column 0 holds the row labels, column 1 the caution editors and column 2 the
      /// warning editors, and row 0 holds the headers.
      /// </summary>
      private void InitializeComponent()
      {
         this.panelEx1 = new Ralvero.Common.UI.PanelEx();
         this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
         this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
         this.label2 = new System.Windows.Forms.Label();
         this.label3 = new System.Windows.Forms.Label();
         this.label4 = new System.Windows.Forms.Label();
         this.lblC = new System.Windows.Forms.Label();
         this.lblW = new System.Windows.Forms.Label();
         this.ctrlCurrentC = new EvlaTix.WelderAbnormalAndonPlugin.Controls.AndonConfigValueEditCtrl();
         this.ctrlVoltC = new EvlaTix.WelderAbnormalAndonPlugin.Controls.AndonConfigValueEditCtrl();
         this.ctrlLoadC = new EvlaTix.WelderAbnormalAndonPlugin.Controls.AndonConfigValueEditCtrl();
         this.ctrlCurrentW = new EvlaTix.WelderAbnormalAndonPlugin.Controls.AndonConfigValueEditCtrl();
         this.ctrlVoltW = new EvlaTix.WelderAbnormalAndonPlugin.Controls.AndonConfigValueEditCtrl();
         this.ctrlLoadW = new EvlaTix.WelderAbnormalAndonPlugin.Controls.AndonConfigValueEditCtrl();
         this.lblMcName = new System.Windows.Forms.Label();
         this.linerPanel1.SuspendLayout();
         this.tableLayoutPanel1.SuspendLayout();
         this.SuspendLayout();
         // 
         // panelEx1
         // 
         this.panelEx1.AutoScrollControlIntoView = true;
         this.panelEx1.BackColor = System.Drawing.Color.Transparent;
         this.panelEx1.BorderColor = System.Drawing.Color.Black;
         this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
         this.panelEx1.BorderWidth = 0;
         this.panelEx1.Curvature = 0;
         this.panelEx1.Cutting = 0;
         this.panelEx1.Dock = System.Windows.Forms.DockStyle.Bottom;
         this.panelEx1.FillColor = System.Drawing.Color.Transparent;
         this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
         this.panelEx1.FillColor2Position = 0.5F;
         this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
         this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
         this.panelEx1.Location = new System.Drawing.Point(0, 140);
         this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
         this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
         this.panelEx1.MouseWheelEnabled = true;
         this.panelEx1.Name = "panelEx1";
         this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
         this.panelEx1.SeparatorWidth = 1;
         this.panelEx1.ShowHSeparator = true;
         this.panelEx1.ShowVSeparator = false;
         this.panelEx1.Size = new System.Drawing.Size(859, 10);
         this.panelEx1.TabIndex = 0;
         this.panelEx1.UseCurvatureLeftBottom = true;
         this.panelEx1.UseCurvatureLeftTop = true;
         this.panelEx1.UseCurvatureRightBottom = true;
         this.panelEx1.UseCurvatureRightTop = true;
         this.panelEx1.UseCuttingLeftBottom = true;
         this.panelEx1.UseCuttingLeftTop = true;
         this.panelEx1.UseCuttingRightBottom = true;
         this.panelEx1.UseCuttingRightTop = true;
         // 
         // linerPanel1
         // 
         this.linerPanel1.Controls.Add(this.tableLayoutPanel1);
         this.linerPanel1.Controls.Add(this.lblMcName);
         this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
         this.linerPanel1.Header.FontSize = 0F;
         this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
         this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
         this.linerPanel1.Header.Text = "";
         this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
         this.linerPanel1.Header.Visible = false;
         this.linerPanel1.Header.Width = 150;
         this.linerPanel1.Location = new System.Drawing.Point(0, 0);
         this.linerPanel1.Name = "linerPanel1";
         this.linerPanel1.Size = new System.Drawing.Size(859, 140);
         this.linerPanel1.TabIndex = 1;
         this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
         this.linerPanel1.UnderlineVisible = false;
         // 
         // tableLayoutPanel1
         // 
         this.tableLayoutPanel1.ColumnCount = 3;
         this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100F));
         this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
         this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
         this.tableLayoutPanel1.Controls.Add(this.label2, 0, 1);
         this.tableLayoutPanel1.Controls.Add(this.label3, 0, 2);
         this.tableLayoutPanel1.Controls.Add(this.label4, 0, 3);
         this.tableLayoutPanel1.Controls.Add(this.lblC, 1, 0);
         this.tableLayoutPanel1.Controls.Add(this.lblW, 2, 0);
         this.tableLayoutPanel1.Controls.Add(this.ctrlCurrentC, 1, 1);
         this.tableLayoutPanel1.Controls.Add(this.ctrlVoltC, 1, 2);
         this.tableLayoutPanel1.Controls.Add(this.ctrlLoadC, 1, 3);
         this.tableLayoutPanel1.Controls.Add(this.ctrlCurrentW, 2, 1);
         this.tableLayoutPanel1.Controls.Add(this.ctrlVoltW, 2, 2);
         this.tableLayoutPanel1.Controls.Add(this.ctrlLoadW, 2, 3);
         this.linerPanel1.SetHorizontalDock(this.tableLayoutPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
         this.tableLayoutPanel1.Location = new System.Drawing.Point(250, 0);
         this.tableLayoutPanel1.Name = "tableLayoutPanel1";
         this.tableLayoutPanel1.RowCount = 4;
         this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F));
         this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
         this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
         this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
         this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
         this.tableLayoutPanel1.Size = new System.Drawing.Size(609, 140);
         this.tableLayoutPanel1.TabIndex = 1;
         this.linerPanel1.SetVerticalDock(this.tableLayoutPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
         // 
         // label2
         // 
         this.label2.Dock = System.Windows.Forms.DockStyle.Fill;
         this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
         this.label2.Location = new System.Drawing.Point(3, 30);
         this.label2.Name = "label2";
         this.label2.Size = new System.Drawing.Size(94, 36);
         this.label2.TabIndex = 0;
         this.label2.Text = "||電力||";
         this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
         // 
         // label3
         // 
         this.label3.Dock = System.Windows.Forms.DockStyle.Fill;
         this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
         this.label3.Location = new System.Drawing.Point(3, 66);
         this.label3.Name = "label3";
         this.label3.Size = new System.Drawing.Size(94, 36);
         this.label3.TabIndex = 1;
         this.label3.Text = "||電圧||";
         this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
         // 
         // label4
         // 
         this.label4.Dock = System.Windows.Forms.DockStyle.Fill;
         this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
         this.label4.Location = new System.Drawing.Point(3, 102);
         this.label4.Name = "label4";
         this.label4.Size = new System.Drawing.Size(94, 38);
         this.label4.TabIndex = 2;
         this.label4.Text = "||送給負荷||";
         this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
         // 
         // lblC
         // 
         this.lblC.BackColor = System.Drawing.Color.Yellow;
         this.lblC.Dock = System.Windows.Forms.DockStyle.Fill;
         this.lblC.Location = new System.Drawing.Point(103, 0);
         this.lblC.Name = "lblC";
         this.lblC.Size = new System.Drawing.Size(248, 30);
         this.lblC.TabIndex = 3;
         this.lblC.Text = "||注意||";
         this.lblC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
         // 
         // lblW
         // 
         this.lblW.BackColor = System.Drawing.Color.Red;
         this.lblW.Dock = System.Windows.Forms.DockStyle.Fill;
         this.lblW.Location = new System.Drawing.Point(357, 0);
         this.lblW.Name = "lblW";
         this.lblW.Size = new System.Drawing.Size(249, 30);
         this.lblW.TabIndex = 4;
         this.lblW.Text = "||警告||";
         this.lblW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
         // 
         // ctrlCurrentC
         // 
         this.ctrlCurrentC.Config = null;
         this.ctrlCurrentC.Count = 0;
         this.ctrlCurrentC.Dock = System.Windows.Forms.DockStyle.Fill;
         this.ctrlCurrentC.Location = new System.Drawing.Point(103, 33);
         this.ctrlCurrentC.LvType = GalleVio.AzureDb.WelderAbnormalLvType.Normal;
         this.ctrlCurrentC.Name = "ctrlCurrentC";
         this.ctrlCurrentC.Size = new System.Drawing.Size(248, 30);
         this.ctrlCurrentC.TabIndex = 5;
         this.ctrlCurrentC.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrlCurrentC_CtlChange);
         // 
         // ctrlVoltC
         // 
         this.ctrlVoltC.Config = null;
         this.ctrlVoltC.Count = 0;
         this.ctrlVoltC.Dock = System.Windows.Forms.DockStyle.Fill;
         this.ctrlVoltC.Location = new System.Drawing.Point(103, 69);
         this.ctrlVoltC.LvType = GalleVio.AzureDb.WelderAbnormalLvType.Normal;
         this.ctrlVoltC.Name = "ctrlVoltC";
         this.ctrlVoltC.Size = new System.Drawing.Size(248, 30);
         this.ctrlVoltC.TabIndex = 6;
         this.ctrlVoltC.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrlCurrentC_CtlChange);
         // 
         // ctrlLoadC
         // 
         this.ctrlLoadC.Config = null;
         this.ctrlLoadC.Count = 0;
         this.ctrlLoadC.Dock = System.Windows.Forms.DockStyle.Fill;
         this.ctrlLoadC.Location = new System.Drawing.Point(103, 105);
         this.ctrlLoadC.LvType = GalleVio.AzureDb.WelderAbnormalLvType.Normal;
         this.ctrlLoadC.Name = "ctrlLoadC";
         this.ctrlLoadC.Size = new System.Drawing.Size(248, 32);
         this.ctrlLoadC.TabIndex = 7;
         this.ctrlLoadC.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrlCurrentC_CtlChange);
         // 
         // ctrlCurrentW
         // 
         this.ctrlCurrentW.Config = null;
         this.ctrlCurrentW.Count = 0;
         this.ctrlCurrentW.Dock = System.Windows.Forms.DockStyle.Fill;
         this.ctrlCurrentW.Location = new System.Drawing.Point(357, 33);
         this.ctrlCurrentW.LvType = GalleVio.AzureDb.WelderAbnormalLvType.Normal;
         this.ctrlCurrentW.Name = "ctrlCurrentW";
         this.ctrlCurrentW.Size = new System.Drawing.Size(249, 30);
         this.ctrlCurrentW.TabIndex = 8;
         this.ctrlCurrentW.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrlCurrentC_CtlChange);
         // 
         // ctrlVoltW
         // 
         this.ctrlVoltW.Config = null;
         this.ctrlVoltW.Count = 0;
         this.ctrlVoltW.Dock = System.Windows.Forms.DockStyle.Fill;
         this.ctrlVoltW.Location = new System.Drawing.Point(357, 69);
         this.ctrlVoltW.LvType = GalleVio.AzureDb.WelderAbnormalLvType.Normal;
         this.ctrlVoltW.Name = "ctrlVoltW";
         this.ctrlVoltW.Size = new System.Drawing.Size(249, 30);
         this.ctrlVoltW.TabIndex = 9;
         this.ctrlVoltW.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrlCurrentC_CtlChange);
         // 
         // ctrlLoadW
         // 
         this.ctrlLoadW.Config = null;
         this.ctrlLoadW.Count = 0;
         this.ctrlLoadW.Dock = System.Windows.Forms.DockStyle.Fill;
         this.ctrlLoadW.Location = new System.Drawing.Point(357, 105);
         this.ctrlLoadW.LvType = GalleVio.AzureDb.WelderAbnormalLvType.Normal;
         this.ctrlLoadW.Name = "ctrlLoadW";
         this.ctrlLoadW.Size = new System.Drawing.Size(249, 32);
         this.ctrlLoadW.TabIndex = 10;
         this.ctrlLoadW.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrlCurrentC_CtlChange);
         // 
         // lblMcName
         // 
         this.linerPanel1.SetHorizontalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
         this.lblMcName.Location = new System.Drawing.Point(0, 0);
         this.lblMcName.Name = "lblMcName";
         this.lblMcName.Size = new System.Drawing.Size(250, 140);
         this.lblMcName.TabIndex = 0;
         this.lblMcName.Text = "*";
         this.lblMcName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
         this.linerPanel1.SetVerticalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
         // 
         // AndonConfigEditCtrl
         // 
         this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
         this.Controls.Add(this.linerPanel1);
         this.Controls.Add(this.panelEx1);
         this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
         this.Name = "AndonConfigEditCtrl";
         this.Size = new System.Drawing.Size(859, 150);
         this.linerPanel1.ResumeLayout(false);
         this.tableLayoutPanel1.ResumeLayout(false);
         this.ResumeLayout(false);

      }
   }
}
