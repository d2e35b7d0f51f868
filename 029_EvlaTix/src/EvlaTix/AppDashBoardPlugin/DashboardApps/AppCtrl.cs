/*
 * Turns another form's controls into a dashboard tile by moving the given form's child controls
 * into a rounded, bordered panel that fills this control. The tile reports its grid rectangle from
 * the app's config.
 */
using Ralvero.Common.UI;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using KM = EvlaTix.KMLib.Controls;

namespace EvlaTix.AppDashBoardPlugin.DashboardApps {
  public class AppCtrl : UserControl {
    #region プロパティ

    private readonly DashboardAppChildConfig _config;
    //	設定上の配置位置
    public Rectangle Position => _config.AppPosition;

    #endregion

    #region コンストラクタ

    public AppCtrl(DashboardAppChildConfig config, Form form) {
      InitializeComponent();
      // In design mode the constructor stops here, so no border color is set, no config is stored
      // and no form controls are moved.
      if (ViewerPluginBase.Program.IsDesignMode) return;
      pnlMain.BorderColor = KM.Gui.VeryLightBackColor;

      _config = config;

      //	フォームのコントロールをパネルに移す
      pnlMain.Controls.AddRange(form.Controls.ToList().ToArray());
    }

    #endregion

    #region デザイナー

    private IContainer components = null;
    private PanelEx pnlMain;

    protected override void Dispose(bool disposing) {
      if (disposing && (components != null)) {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    private void InitializeComponent() {
      this.pnlMain = new PanelEx();
      this.SuspendLayout();
      // 
      // pnlMain
      // 
      this.pnlMain.AutoScrollControlIntoView = true;
      this.pnlMain.BackColor = Color.Transparent;
      this.pnlMain.BorderColor = Color.Black;
      this.pnlMain.BorderStyle = DashStyle.Solid;
      this.pnlMain.BorderWidth = 3;
      this.pnlMain.Curvature = 5;
      this.pnlMain.Cutting = 0;
      this.pnlMain.Dock = DockStyle.Fill;
      this.pnlMain.FillColor = Color.Transparent;
      this.pnlMain.FillColor2 = Color.Transparent;
      this.pnlMain.FillColor2Position = 0.5F;
      this.pnlMain.FillColor3 = Color.Empty;
      this.pnlMain.GradientMode = LinearGradientMode.ForwardDiagonal;
      this.pnlMain.Location = new Point(0, 0);
      this.pnlMain.Margin = new Padding(0);
      this.pnlMain.MouseDownBackColor = Color.Empty;
      this.pnlMain.MouseOverBackColor = Color.Empty;
      this.pnlMain.MouseWheelEnabled = true;
      this.pnlMain.Name = "pnlMain";
      this.pnlMain.Padding = new Padding(10);
      this.pnlMain.SeparatorColor = SystemColors.ControlDark;
      this.pnlMain.SeparatorWidth = 1;
      this.pnlMain.ShowHSeparator = false;
      this.pnlMain.ShowVSeparator = false;
      this.pnlMain.Size = new Size(156, 176);
      this.pnlMain.TabIndex = 0;
      this.pnlMain.UseCurvatureLeftBottom = true;
      this.pnlMain.UseCurvatureLeftTop = true;
      this.pnlMain.UseCurvatureRightBottom = true;
      this.pnlMain.UseCurvatureRightTop = true;
      this.pnlMain.UseCuttingLeftBottom = true;
      this.pnlMain.UseCuttingLeftTop = true;
      this.pnlMain.UseCuttingRightBottom = true;
      this.pnlMain.UseCuttingRightTop = true;
      // 
      // AppCtrl
      // 
      this.Controls.Add(this.pnlMain);
      this.Margin = new Padding(0);
      this.Name = "AppCtrl";
      this.Size = new Size(156, 176);
      this.ResumeLayout(false);
    }

    #endregion
  }
}
