/*
 * A WinForms control that shows a read-only summary of an indicator configuration built in steps:
 * target equipment, target data type, process details, trend value, program number and rows, and a
 * sensor flag. Init must supply the sequence object before Draw runs, because Draw looks up
 * equipment info through it. Draw switches the visibility of stacked, top-docked, auto-sizing
 * panels, so hidden sections collapse and the rest close up.
 */
namespace EvlaTix.McIndicatorMakePlugin.Ctrls {
  using System.ComponentModel;
  using System.Drawing;
  using System.Windows.Forms;
  using Ralvero.Common.Data;
  using Ralvero.Common.UI;
  using EvlaTix.KMLib.Controls;
  using EvlaTix.KMLib.McIndicators;
  using GalleVio;
  using GalleVio.McIndicators;
  public class CurrentConditionViewCtrl : UserControl  {
    #region フィールド
    #region コンポーネント

    private IContainer components;
    private Panel pnlProcessInfo;
    private Panel panel5;
    private Label lblMcInfo;
    private Caption caption1;
    private Panel pnlTargetData;
    private Label lblTargetDataType;
    private Caption caption3;
    private Panel panel7;
    private Panel pnlProcess;
    private Panel panel9;
    private LinerPanel linerPanel1;
    private Label lblProcessInfo;
    private Panel panel10;
    private Label label4;
    private Panel panel11;
    private LinerPanel linerPanel8;
    private Label lblProcessStartDate;
    private Panel panel14;
    private Label label7;
    private Caption caption4;
    private LinerPanel linerPanel2;
    private Panel panel1;
    private Panel panel2;
    private Panel panel3;
    private Panel pnlTargetValue;
    private LinerPanel linerPanel4;
    private Label lblTargetValue;
    private Panel panel8;
    private Caption caption2;
    private Panel panel12;
    private Panel pnlTargetPrgNo;
    private LinerPanel linerPanel5;
    private Label lblPrgNo;
    private Panel panel6;
    private Caption caption5;
    private Panel panel13;
    private Panel pnlPrgRow;
    private LinerPanel linerPanel6;
    private Label lblPrgRow;
    private Panel panel15;
    private Caption caption6;
    private Panel panel16;
    private Panel pnlMcInfo;
    private Panel pnlStep3;
    private Panel pnlStep2;
    private Panel pnlSensorTarget;
    private LinerPanel linerPanel3;
    private Label lblSensorTarget;
    private Panel panel17;
    private Caption caption7;
    private Panel panel18;
    #endregion コンポーネント
    #endregion フィールド

    #region プロパティ
    /// <summary>
    /// Set only by Init. Draw calls through it without a null check, so calling Draw first throws.
    /// </summary>
    private McIndicatorMakeSeq Seq { get; set; }
    #endregion プロパティ

    #region コンストラクタ
    public CurrentConditionViewCtrl() {
      this.InitializeComponent();

      // In the designer, return before the font setup and resource lookups, leaving the
      // placeholder texts.
      if (EvlaTix.ViewerPluginBase.Program.IsDesignMode) {
        return;
      }

      ControlMixIn.ChangeFont(this);
      EvlaTix.KMLib.Controls.Gui.Init(this);

      // Each caption gets a fixed resource number, so reordering these lines changes which text
      // appears where.
      this.caption7.Text = CurrentConditionViewCtrl.ResStr(1);
      this.caption6.Text = CurrentConditionViewCtrl.ResStr(2);
      this.caption5.Text = CurrentConditionViewCtrl.ResStr(3);
      this.caption2.Text = CurrentConditionViewCtrl.ResStr(4);
      this.label4.Text = CurrentConditionViewCtrl.ResStr(5);
      this.label7.Text = CurrentConditionViewCtrl.ResStr(6);
      this.caption4.Text = CurrentConditionViewCtrl.ResStr(7);
      this.caption3.Text = CurrentConditionViewCtrl.ResStr(8);
      this.caption1.Text = CurrentConditionViewCtrl.ResStr(9);
    }
    #endregion コンストラクタ

    #region メソッド
    public void Init(McIndicatorMakeSeq seq) {
      this.Seq = seq;
    }

    public void Draw(McIndicatorManageConfig config, int stepNo) {
      // Steps gate whole sections. For example, stepNo 2 shows the step-2 panel and hides the
      // step-3 panel. Labels inside hidden panels are still filled.
      this.pnlStep2.Visible = stepNo >= 2;

      // When no info is found for the McId, the label is blank instead of failing.
      this.lblMcInfo.Text = this.Seq.GetMcInfo(config.McId)?.McStr("\n") ?? "";
      this.lblTargetDataType.Text = config.TargetType.Name();

      // A Process target shows the process, program number and row panels. Any other target type
      // shows only the sensor panel in their place.
      var isProcessTarget = config.TargetType == IndicatorTargetType.Process;
      this.pnlProcess.Visible = isProcessTarget;
      // A default date shows as blank rather than as a formatted default value.
      this.lblProcessStartDate.Text = config.ProcessStartDate.IsDefault() ? "" : config.ProcessStartDate.ToYYYYMMDD_HHMMSS(false);
      this.lblProcessInfo.Text = config.ProcessInfo.ProcessKey;

      this.pnlStep3.Visible = stepNo >= 3;

      // The trend panel collapses when the name is null or whitespace.
      this.pnlTargetValue.Visible = !config.TrendName.IsNullOrWhiteSpace();
      this.lblTargetValue.Text = config.TrendName;

      this.pnlTargetPrgNo.Visible = isProcessTarget;
      this.lblPrgNo.Text = config.TargetPrgName;

      this.pnlPrgRow.Visible = isProcessTarget;
      this.lblPrgRow.Text = config.TargetPrgRowNosStr;

      this.pnlSensorTarget.Visible = !isProcessTarget;
      this.lblSensorTarget.Text = config.WillAggregateOnlyOperatingSensorData.ToOnOff();

      return;
    }
    #endregion メソッド

    /// <summary>
    /// Resource strings are looked up by this class's name plus a number.
    /// </summary>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(CurrentConditionViewCtrl), no);

    #region Windows フォーム デザイナーで生成されたコード

    /// <summary>
    /// 使用中のリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージリソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
    protected override void Dispose(bool disposing) {
      if (disposing && (this.components != null)) {
        this.components.Dispose();
      }
      base.Dispose(disposing);
    }

    #endregion Windows フォーム デザイナーで生成されたコード
    /// <summary>
    /// Top-docked children are docked in reverse of Add order. For example, pnlTargetValue is added
    /// last to pnlStep3 and so ends up at y=0.
    /// </summary>
    private void InitializeComponent() {
      this.pnlProcessInfo = new System.Windows.Forms.Panel();
      this.pnlStep3 = new System.Windows.Forms.Panel();
      this.pnlSensorTarget = new System.Windows.Forms.Panel();
      this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
      this.lblSensorTarget = new System.Windows.Forms.Label();
      this.panel17 = new System.Windows.Forms.Panel();
      this.caption7 = new Ralvero.Common.UI.Caption();
      this.panel18 = new System.Windows.Forms.Panel();
      this.pnlPrgRow = new System.Windows.Forms.Panel();
      this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
      this.lblPrgRow = new System.Windows.Forms.Label();
      this.panel15 = new System.Windows.Forms.Panel();
      this.caption6 = new Ralvero.Common.UI.Caption();
      this.panel16 = new System.Windows.Forms.Panel();
      this.pnlTargetPrgNo = new System.Windows.Forms.Panel();
      this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
      this.lblPrgNo = new System.Windows.Forms.Label();
      this.panel6 = new System.Windows.Forms.Panel();
      this.caption5 = new Ralvero.Common.UI.Caption();
      this.panel13 = new System.Windows.Forms.Panel();
      this.pnlTargetValue = new System.Windows.Forms.Panel();
      this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
      this.lblTargetValue = new System.Windows.Forms.Label();
      this.panel8 = new System.Windows.Forms.Panel();
      this.caption2 = new Ralvero.Common.UI.Caption();
      this.panel12 = new System.Windows.Forms.Panel();
      this.pnlStep2 = new System.Windows.Forms.Panel();
      this.pnlProcess = new System.Windows.Forms.Panel();
      this.panel9 = new System.Windows.Forms.Panel();
      this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
      this.lblProcessInfo = new System.Windows.Forms.Label();
      this.panel10 = new System.Windows.Forms.Panel();
      this.label4 = new System.Windows.Forms.Label();
      this.panel11 = new System.Windows.Forms.Panel();
      this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
      this.lblProcessStartDate = new System.Windows.Forms.Label();
      this.panel14 = new System.Windows.Forms.Panel();
      this.label7 = new System.Windows.Forms.Label();
      this.caption4 = new Ralvero.Common.UI.Caption();
      this.panel5 = new System.Windows.Forms.Panel();
      this.pnlTargetData = new System.Windows.Forms.Panel();
      this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
      this.lblTargetDataType = new System.Windows.Forms.Label();
      this.panel1 = new System.Windows.Forms.Panel();
      this.caption3 = new Ralvero.Common.UI.Caption();
      this.panel7 = new System.Windows.Forms.Panel();
      this.pnlMcInfo = new System.Windows.Forms.Panel();
      this.panel3 = new System.Windows.Forms.Panel();
      this.lblMcInfo = new System.Windows.Forms.Label();
      this.panel2 = new System.Windows.Forms.Panel();
      this.caption1 = new Ralvero.Common.UI.Caption();
      this.pnlProcessInfo.SuspendLayout();
      this.pnlStep3.SuspendLayout();
      this.pnlSensorTarget.SuspendLayout();
      this.linerPanel3.SuspendLayout();
      this.pnlPrgRow.SuspendLayout();
      this.linerPanel6.SuspendLayout();
      this.pnlTargetPrgNo.SuspendLayout();
      this.linerPanel5.SuspendLayout();
      this.pnlTargetValue.SuspendLayout();
      this.linerPanel4.SuspendLayout();
      this.pnlStep2.SuspendLayout();
      this.pnlProcess.SuspendLayout();
      this.panel9.SuspendLayout();
      this.linerPanel1.SuspendLayout();
      this.linerPanel8.SuspendLayout();
      this.pnlTargetData.SuspendLayout();
      this.linerPanel2.SuspendLayout();
      this.pnlMcInfo.SuspendLayout();
      this.panel3.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlProcessInfo
      // 
      this.pnlProcessInfo.AutoSize = true;
      this.pnlProcessInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlProcessInfo.Controls.Add(this.pnlStep3);
      this.pnlProcessInfo.Controls.Add(this.pnlStep2);
      this.pnlProcessInfo.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlProcessInfo.Location = new System.Drawing.Point(0, 0);
      this.pnlProcessInfo.Name = "pnlProcessInfo";
      this.pnlProcessInfo.Size = new System.Drawing.Size(567, 507);
      this.pnlProcessInfo.TabIndex = 1;
      // 
      // pnlStep3
      // 
      this.pnlStep3.AutoSize = true;
      this.pnlStep3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlStep3.Controls.Add(this.pnlSensorTarget);
      this.pnlStep3.Controls.Add(this.pnlPrgRow);
      this.pnlStep3.Controls.Add(this.pnlTargetPrgNo);
      this.pnlStep3.Controls.Add(this.pnlTargetValue);
      this.pnlStep3.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlStep3.Location = new System.Drawing.Point(0, 243);
      this.pnlStep3.Name = "pnlStep3";
      this.pnlStep3.Size = new System.Drawing.Size(567, 264);
      this.pnlStep3.TabIndex = 9;
      // 
      // pnlSensorTarget
      // 
      this.pnlSensorTarget.AutoSize = true;
      this.pnlSensorTarget.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlSensorTarget.Controls.Add(this.linerPanel3);
      this.pnlSensorTarget.Controls.Add(this.caption7);
      this.pnlSensorTarget.Controls.Add(this.panel18);
      this.pnlSensorTarget.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlSensorTarget.Location = new System.Drawing.Point(0, 198);
      this.pnlSensorTarget.Name = "pnlSensorTarget";
      this.pnlSensorTarget.Size = new System.Drawing.Size(567, 66);
      this.pnlSensorTarget.TabIndex = 9;
      // 
      // linerPanel3
      // 
      this.linerPanel3.Controls.Add(this.lblSensorTarget);
      this.linerPanel3.Controls.Add(this.panel17);
      this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel3.Header.FontSize = 0F;
      this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel3.Header.Text = "";
      this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel3.Header.Visible = false;
      this.linerPanel3.Header.Width = 150;
      this.linerPanel3.Location = new System.Drawing.Point(0, 45);
      this.linerPanel3.Name = "linerPanel3";
      this.linerPanel3.Size = new System.Drawing.Size(567, 21);
      this.linerPanel3.TabIndex = 5;
      this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel3.UnderlineVisible = false;
      // 
      // lblSensorTarget
      // 
      this.lblSensorTarget.AutoSize = true;
      this.lblSensorTarget.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.linerPanel3.SetHorizontalDock(this.lblSensorTarget, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.lblSensorTarget.Location = new System.Drawing.Point(10, 3);
      this.lblSensorTarget.Name = "lblSensorTarget";
      this.lblSensorTarget.Size = new System.Drawing.Size(23, 15);
      this.lblSensorTarget.TabIndex = 4;
      this.lblSensorTarget.Text = "**";
      this.linerPanel3.SetVerticalDock(this.lblSensorTarget, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // panel17
      // 
      this.linerPanel3.SetHorizontalDock(this.panel17, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.panel17.Location = new System.Drawing.Point(0, 0);
      this.panel17.Name = "panel17";
      this.panel17.Size = new System.Drawing.Size(10, 21);
      this.panel17.TabIndex = 4;
      this.linerPanel3.SetVerticalDock(this.panel17, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
      // 
      // caption7
      // 
      this.caption7.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption7.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption7.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.caption7.Location = new System.Drawing.Point(0, 10);
      this.caption7.Name = "caption7";
      this.caption7.Size = new System.Drawing.Size(567, 35);
      this.caption7.Style = Ralvero.Common.UI.CaptionStyle.Normal;
      this.caption7.TabIndex = 3;
      this.caption7.TabStop = false;
      this.caption7.Text = "||稼働中のみ管理対象に||";
      // 
      // panel18
      // 
      this.panel18.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel18.Location = new System.Drawing.Point(0, 0);
      this.panel18.Name = "panel18";
      this.panel18.Size = new System.Drawing.Size(567, 10);
      this.panel18.TabIndex = 0;
      // 
      // pnlPrgRow
      // 
      this.pnlPrgRow.AutoSize = true;
      this.pnlPrgRow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlPrgRow.Controls.Add(this.linerPanel6);
      this.pnlPrgRow.Controls.Add(this.caption6);
      this.pnlPrgRow.Controls.Add(this.panel16);
      this.pnlPrgRow.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlPrgRow.Location = new System.Drawing.Point(0, 132);
      this.pnlPrgRow.Name = "pnlPrgRow";
      this.pnlPrgRow.Size = new System.Drawing.Size(567, 66);
      this.pnlPrgRow.TabIndex = 8;
      // 
      // linerPanel6
      // 
      this.linerPanel6.Controls.Add(this.lblPrgRow);
      this.linerPanel6.Controls.Add(this.panel15);
      this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel6.Header.FontSize = 0F;
      this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel6.Header.Text = "";
      this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel6.Header.Visible = false;
      this.linerPanel6.Header.Width = 150;
      this.linerPanel6.Location = new System.Drawing.Point(0, 45);
      this.linerPanel6.Name = "linerPanel6";
      this.linerPanel6.Size = new System.Drawing.Size(567, 21);
      this.linerPanel6.TabIndex = 5;
      this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel6.UnderlineVisible = false;
      // 
      // lblPrgRow
      // 
      this.lblPrgRow.AutoSize = true;
      this.lblPrgRow.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.linerPanel6.SetHorizontalDock(this.lblPrgRow, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.lblPrgRow.Location = new System.Drawing.Point(10, 3);
      this.lblPrgRow.Name = "lblPrgRow";
      this.lblPrgRow.Size = new System.Drawing.Size(23, 15);
      this.lblPrgRow.TabIndex = 4;
      this.lblPrgRow.Text = "**";
      this.linerPanel6.SetVerticalDock(this.lblPrgRow, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // panel15
      // 
      this.linerPanel6.SetHorizontalDock(this.panel15, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.panel15.Location = new System.Drawing.Point(0, 0);
      this.panel15.Name = "panel15";
      this.panel15.Size = new System.Drawing.Size(10, 21);
      this.panel15.TabIndex = 4;
      this.linerPanel6.SetVerticalDock(this.panel15, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
      // 
      // caption6
      // 
      this.caption6.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption6.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption6.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.caption6.Location = new System.Drawing.Point(0, 10);
      this.caption6.Name = "caption6";
      this.caption6.Size = new System.Drawing.Size(567, 35);
      this.caption6.Style = Ralvero.Common.UI.CaptionStyle.Normal;
      this.caption6.TabIndex = 3;
      this.caption6.TabStop = false;
      this.caption6.Text = "||対象プログラム行||";
      // 
      // panel16
      // 
      this.panel16.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel16.Location = new System.Drawing.Point(0, 0);
      this.panel16.Name = "panel16";
      this.panel16.Size = new System.Drawing.Size(567, 10);
      this.panel16.TabIndex = 0;
      // 
      // pnlTargetPrgNo
      // 
      this.pnlTargetPrgNo.AutoSize = true;
      this.pnlTargetPrgNo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlTargetPrgNo.Controls.Add(this.linerPanel5);
      this.pnlTargetPrgNo.Controls.Add(this.caption5);
      this.pnlTargetPrgNo.Controls.Add(this.panel13);
      this.pnlTargetPrgNo.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlTargetPrgNo.Location = new System.Drawing.Point(0, 66);
      this.pnlTargetPrgNo.Name = "pnlTargetPrgNo";
      this.pnlTargetPrgNo.Size = new System.Drawing.Size(567, 66);
      this.pnlTargetPrgNo.TabIndex = 7;
      // 
      // linerPanel5
      // 
      this.linerPanel5.Controls.Add(this.lblPrgNo);
      this.linerPanel5.Controls.Add(this.panel6);
      this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel5.Header.FontSize = 0F;
      this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel5.Header.Text = "";
      this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel5.Header.Visible = false;
      this.linerPanel5.Header.Width = 150;
      this.linerPanel5.Location = new System.Drawing.Point(0, 45);
      this.linerPanel5.Name = "linerPanel5";
      this.linerPanel5.Size = new System.Drawing.Size(567, 21);
      this.linerPanel5.TabIndex = 5;
      this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel5.UnderlineVisible = false;
      // 
      // lblPrgNo
      // 
      this.lblPrgNo.AutoSize = true;
      this.lblPrgNo.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.linerPanel5.SetHorizontalDock(this.lblPrgNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.lblPrgNo.Location = new System.Drawing.Point(10, 3);
      this.lblPrgNo.Name = "lblPrgNo";
      this.lblPrgNo.Size = new System.Drawing.Size(23, 15);
      this.lblPrgNo.TabIndex = 4;
      this.lblPrgNo.Text = "**";
      this.linerPanel5.SetVerticalDock(this.lblPrgNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // panel6
      // 
      this.linerPanel5.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.panel6.Location = new System.Drawing.Point(0, 0);
      this.panel6.Name = "panel6";
      this.panel6.Size = new System.Drawing.Size(10, 21);
      this.panel6.TabIndex = 4;
      this.linerPanel5.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
      // 
      // caption5
      // 
      this.caption5.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption5.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption5.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.caption5.Location = new System.Drawing.Point(0, 10);
      this.caption5.Name = "caption5";
      this.caption5.Size = new System.Drawing.Size(567, 35);
      this.caption5.Style = Ralvero.Common.UI.CaptionStyle.Normal;
      this.caption5.TabIndex = 3;
      this.caption5.TabStop = false;
      this.caption5.Text = "||対象プログラム番号||";
      // 
      // panel13
      // 
      this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel13.Location = new System.Drawing.Point(0, 0);
      this.panel13.Name = "panel13";
      this.panel13.Size = new System.Drawing.Size(567, 10);
      this.panel13.TabIndex = 0;
      // 
      // pnlTargetValue
      // 
      this.pnlTargetValue.AutoSize = true;
      this.pnlTargetValue.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlTargetValue.Controls.Add(this.linerPanel4);
      this.pnlTargetValue.Controls.Add(this.caption2);
      this.pnlTargetValue.Controls.Add(this.panel12);
      this.pnlTargetValue.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlTargetValue.Location = new System.Drawing.Point(0, 0);
      this.pnlTargetValue.Name = "pnlTargetValue";
      this.pnlTargetValue.Size = new System.Drawing.Size(567, 66);
      this.pnlTargetValue.TabIndex = 6;
      // 
      // linerPanel4
      // 
      this.linerPanel4.Controls.Add(this.lblTargetValue);
      this.linerPanel4.Controls.Add(this.panel8);
      this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel4.Header.FontSize = 0F;
      this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel4.Header.Text = "";
      this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel4.Header.Visible = false;
      this.linerPanel4.Header.Width = 150;
      this.linerPanel4.Location = new System.Drawing.Point(0, 45);
      this.linerPanel4.Name = "linerPanel4";
      this.linerPanel4.Size = new System.Drawing.Size(567, 21);
      this.linerPanel4.TabIndex = 5;
      this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel4.UnderlineVisible = false;
      // 
      // lblTargetValue
      // 
      this.lblTargetValue.AutoSize = true;
      this.lblTargetValue.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.linerPanel4.SetHorizontalDock(this.lblTargetValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.lblTargetValue.Location = new System.Drawing.Point(10, 3);
      this.lblTargetValue.Name = "lblTargetValue";
      this.lblTargetValue.Size = new System.Drawing.Size(23, 15);
      this.lblTargetValue.TabIndex = 4;
      this.lblTargetValue.Text = "**";
      this.linerPanel4.SetVerticalDock(this.lblTargetValue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // panel8
      // 
      this.linerPanel4.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.panel8.Location = new System.Drawing.Point(0, 0);
      this.panel8.Name = "panel8";
      this.panel8.Size = new System.Drawing.Size(10, 21);
      this.panel8.TabIndex = 4;
      this.linerPanel4.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
      // 
      // caption2
      // 
      this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption2.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.caption2.Location = new System.Drawing.Point(0, 10);
      this.caption2.Name = "caption2";
      this.caption2.Size = new System.Drawing.Size(567, 35);
      this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
      this.caption2.TabIndex = 3;
      this.caption2.TabStop = false;
      this.caption2.Text = "||対象値||";
      // 
      // panel12
      // 
      this.panel12.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel12.Location = new System.Drawing.Point(0, 0);
      this.panel12.Name = "panel12";
      this.panel12.Size = new System.Drawing.Size(567, 10);
      this.panel12.TabIndex = 0;
      // 
      // pnlStep2
      // 
      this.pnlStep2.AutoSize = true;
      this.pnlStep2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlStep2.Controls.Add(this.pnlProcess);
      this.pnlStep2.Controls.Add(this.panel5);
      this.pnlStep2.Controls.Add(this.pnlTargetData);
      this.pnlStep2.Controls.Add(this.pnlMcInfo);
      this.pnlStep2.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlStep2.Location = new System.Drawing.Point(0, 0);
      this.pnlStep2.Name = "pnlStep2";
      this.pnlStep2.Size = new System.Drawing.Size(567, 243);
      this.pnlStep2.TabIndex = 7;
      // 
      // pnlProcess
      // 
      this.pnlProcess.AutoSize = true;
      this.pnlProcess.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlProcess.Controls.Add(this.panel9);
      this.pnlProcess.Controls.Add(this.panel11);
      this.pnlProcess.Controls.Add(this.linerPanel8);
      this.pnlProcess.Controls.Add(this.label7);
      this.pnlProcess.Controls.Add(this.caption4);
      this.pnlProcess.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlProcess.Location = new System.Drawing.Point(0, 126);
      this.pnlProcess.Name = "pnlProcess";
      this.pnlProcess.Size = new System.Drawing.Size(567, 117);
      this.pnlProcess.TabIndex = 8;
      // 
      // panel9
      // 
      this.panel9.AutoSize = true;
      this.panel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.panel9.Controls.Add(this.linerPanel1);
      this.panel9.Controls.Add(this.label4);
      this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel9.Location = new System.Drawing.Point(0, 81);
      this.panel9.Name = "panel9";
      this.panel9.Size = new System.Drawing.Size(567, 36);
      this.panel9.TabIndex = 4;
      // 
      // linerPanel1
      // 
      this.linerPanel1.Controls.Add(this.lblProcessInfo);
      this.linerPanel1.Controls.Add(this.panel10);
      this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel1.Header.FontSize = 0F;
      this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel1.Header.Text = "";
      this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel1.Header.Visible = false;
      this.linerPanel1.Header.Width = 150;
      this.linerPanel1.Location = new System.Drawing.Point(0, 15);
      this.linerPanel1.Name = "linerPanel1";
      this.linerPanel1.Size = new System.Drawing.Size(567, 21);
      this.linerPanel1.TabIndex = 4;
      this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel1.UnderlineVisible = false;
      // 
      // lblProcessInfo
      // 
      this.lblProcessInfo.AutoSize = true;
      this.lblProcessInfo.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.linerPanel1.SetHorizontalDock(this.lblProcessInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.lblProcessInfo.Location = new System.Drawing.Point(10, 3);
      this.lblProcessInfo.Name = "lblProcessInfo";
      this.lblProcessInfo.Size = new System.Drawing.Size(23, 15);
      this.lblProcessInfo.TabIndex = 2;
      this.lblProcessInfo.Text = "**";
      this.linerPanel1.SetVerticalDock(this.lblProcessInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // panel10
      // 
      this.linerPanel1.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.panel10.Location = new System.Drawing.Point(0, 0);
      this.panel10.Name = "panel10";
      this.panel10.Size = new System.Drawing.Size(10, 21);
      this.panel10.TabIndex = 4;
      this.linerPanel1.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
      // 
      // label4
      // 
      this.label4.AutoSize = true;
      this.label4.Dock = System.Windows.Forms.DockStyle.Top;
      this.label4.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.label4.Location = new System.Drawing.Point(0, 0);
      this.label4.Name = "label4";
      this.label4.Size = new System.Drawing.Size(83, 15);
      this.label4.TabIndex = 1;
      this.label4.Text = "||工程情報||";
      // 
      // panel11
      // 
      this.panel11.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel11.Location = new System.Drawing.Point(0, 71);
      this.panel11.Name = "panel11";
      this.panel11.Size = new System.Drawing.Size(567, 10);
      this.panel11.TabIndex = 7;
      // 
      // linerPanel8
      // 
      this.linerPanel8.Controls.Add(this.lblProcessStartDate);
      this.linerPanel8.Controls.Add(this.panel14);
      this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel8.Header.FontSize = 0F;
      this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel8.Header.Text = "";
      this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel8.Header.Visible = false;
      this.linerPanel8.Header.Width = 150;
      this.linerPanel8.Location = new System.Drawing.Point(0, 50);
      this.linerPanel8.Name = "linerPanel8";
      this.linerPanel8.Size = new System.Drawing.Size(567, 21);
      this.linerPanel8.TabIndex = 3;
      this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel8.UnderlineVisible = false;
      // 
      // lblProcessStartDate
      // 
      this.lblProcessStartDate.AutoSize = true;
      this.lblProcessStartDate.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.linerPanel8.SetHorizontalDock(this.lblProcessStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.lblProcessStartDate.Location = new System.Drawing.Point(10, 3);
      this.lblProcessStartDate.Name = "lblProcessStartDate";
      this.lblProcessStartDate.Size = new System.Drawing.Size(23, 15);
      this.lblProcessStartDate.TabIndex = 2;
      this.lblProcessStartDate.Text = "**";
      this.linerPanel8.SetVerticalDock(this.lblProcessStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // panel14
      // 
      this.linerPanel8.SetHorizontalDock(this.panel14, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.panel14.Location = new System.Drawing.Point(0, 0);
      this.panel14.Name = "panel14";
      this.panel14.Size = new System.Drawing.Size(10, 21);
      this.panel14.TabIndex = 4;
      this.linerPanel8.SetVerticalDock(this.panel14, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
      // 
      // label7
      // 
      this.label7.AutoSize = true;
      this.label7.Dock = System.Windows.Forms.DockStyle.Top;
      this.label7.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.label7.Location = new System.Drawing.Point(0, 35);
      this.label7.Name = "label7";
      this.label7.Size = new System.Drawing.Size(53, 15);
      this.label7.TabIndex = 0;
      this.label7.Text = "||日時||";
      // 
      // caption4
      // 
      this.caption4.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption4.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.caption4.Location = new System.Drawing.Point(0, 0);
      this.caption4.Name = "caption4";
      this.caption4.Size = new System.Drawing.Size(567, 35);
      this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Normal;
      this.caption4.TabIndex = 2;
      this.caption4.TabStop = false;
      this.caption4.Text = "||対象工程||";
      // 
      // panel5
      // 
      this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel5.Location = new System.Drawing.Point(0, 116);
      this.panel5.Name = "panel5";
      this.panel5.Size = new System.Drawing.Size(567, 10);
      this.panel5.TabIndex = 1;
      // 
      // pnlTargetData
      // 
      this.pnlTargetData.AutoSize = true;
      this.pnlTargetData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlTargetData.Controls.Add(this.linerPanel2);
      this.pnlTargetData.Controls.Add(this.caption3);
      this.pnlTargetData.Controls.Add(this.panel7);
      this.pnlTargetData.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlTargetData.Location = new System.Drawing.Point(0, 50);
      this.pnlTargetData.Name = "pnlTargetData";
      this.pnlTargetData.Size = new System.Drawing.Size(567, 66);
      this.pnlTargetData.TabIndex = 2;
      // 
      // linerPanel2
      // 
      this.linerPanel2.Controls.Add(this.lblTargetDataType);
      this.linerPanel2.Controls.Add(this.panel1);
      this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel2.Header.FontSize = 0F;
      this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel2.Header.Text = "";
      this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel2.Header.Visible = false;
      this.linerPanel2.Header.Width = 150;
      this.linerPanel2.Location = new System.Drawing.Point(0, 45);
      this.linerPanel2.Name = "linerPanel2";
      this.linerPanel2.Size = new System.Drawing.Size(567, 21);
      this.linerPanel2.TabIndex = 5;
      this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel2.UnderlineVisible = false;
      // 
      // lblTargetDataType
      // 
      this.lblTargetDataType.AutoSize = true;
      this.lblTargetDataType.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.linerPanel2.SetHorizontalDock(this.lblTargetDataType, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.lblTargetDataType.Location = new System.Drawing.Point(10, 3);
      this.lblTargetDataType.Name = "lblTargetDataType";
      this.lblTargetDataType.Size = new System.Drawing.Size(23, 15);
      this.lblTargetDataType.TabIndex = 4;
      this.lblTargetDataType.Text = "**";
      this.linerPanel2.SetVerticalDock(this.lblTargetDataType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // panel1
      // 
      this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Normal);
      this.panel1.Location = new System.Drawing.Point(0, 0);
      this.panel1.Name = "panel1";
      this.panel1.Size = new System.Drawing.Size(10, 21);
      this.panel1.TabIndex = 4;
      this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
      // 
      // caption3
      // 
      this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption3.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.caption3.Location = new System.Drawing.Point(0, 10);
      this.caption3.Name = "caption3";
      this.caption3.Size = new System.Drawing.Size(567, 35);
      this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
      this.caption3.TabIndex = 3;
      this.caption3.TabStop = false;
      this.caption3.Text = "||対象データ||";
      // 
      // panel7
      // 
      this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel7.Location = new System.Drawing.Point(0, 0);
      this.panel7.Name = "panel7";
      this.panel7.Size = new System.Drawing.Size(567, 10);
      this.panel7.TabIndex = 0;
      // 
      // pnlMcInfo
      // 
      this.pnlMcInfo.AutoSize = true;
      this.pnlMcInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlMcInfo.Controls.Add(this.panel3);
      this.pnlMcInfo.Controls.Add(this.caption1);
      this.pnlMcInfo.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlMcInfo.Location = new System.Drawing.Point(0, 0);
      this.pnlMcInfo.Name = "pnlMcInfo";
      this.pnlMcInfo.Size = new System.Drawing.Size(567, 50);
      this.pnlMcInfo.TabIndex = 6;
      // 
      // panel3
      // 
      this.panel3.AutoSize = true;
      this.panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.panel3.Controls.Add(this.lblMcInfo);
      this.panel3.Controls.Add(this.panel2);
      this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel3.Location = new System.Drawing.Point(0, 35);
      this.panel3.Name = "panel3";
      this.panel3.Size = new System.Drawing.Size(567, 15);
      this.panel3.TabIndex = 5;
      // 
      // lblMcInfo
      // 
      this.lblMcInfo.AutoSize = true;
      this.lblMcInfo.Dock = System.Windows.Forms.DockStyle.Top;
      this.lblMcInfo.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.lblMcInfo.Location = new System.Drawing.Point(10, 0);
      this.lblMcInfo.Name = "lblMcInfo";
      this.lblMcInfo.Size = new System.Drawing.Size(23, 15);
      this.lblMcInfo.TabIndex = 1;
      this.lblMcInfo.Text = "**";
      // 
      // panel2
      // 
      this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
      this.panel2.Location = new System.Drawing.Point(0, 0);
      this.panel2.Name = "panel2";
      this.panel2.Size = new System.Drawing.Size(10, 15);
      this.panel2.TabIndex = 4;
      // 
      // caption1
      // 
      this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.caption1.Location = new System.Drawing.Point(0, 0);
      this.caption1.Name = "caption1";
      this.caption1.Size = new System.Drawing.Size(567, 35);
      this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
      this.caption1.TabIndex = 0;
      this.caption1.TabStop = false;
      this.caption1.Text = "||対象設備||";
      // 
      // CurrentConditionViewCtrl
      // 
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.Controls.Add(this.pnlProcessInfo);
      this.Name = "CurrentConditionViewCtrl";
      this.Size = new System.Drawing.Size(567, 566);
      this.pnlProcessInfo.ResumeLayout(false);
      this.pnlProcessInfo.PerformLayout();
      this.pnlStep3.ResumeLayout(false);
      this.pnlStep3.PerformLayout();
      this.pnlSensorTarget.ResumeLayout(false);
      this.linerPanel3.ResumeLayout(false);
      this.linerPanel3.PerformLayout();
      this.pnlPrgRow.ResumeLayout(false);
      this.linerPanel6.ResumeLayout(false);
      this.linerPanel6.PerformLayout();
      this.pnlTargetPrgNo.ResumeLayout(false);
      this.linerPanel5.ResumeLayout(false);
      this.linerPanel5.PerformLayout();
      this.pnlTargetValue.ResumeLayout(false);
      this.linerPanel4.ResumeLayout(false);
      this.linerPanel4.PerformLayout();
      this.pnlStep2.ResumeLayout(false);
      this.pnlStep2.PerformLayout();
      this.pnlProcess.ResumeLayout(false);
      this.pnlProcess.PerformLayout();
      this.panel9.ResumeLayout(false);
      this.panel9.PerformLayout();
      this.linerPanel1.ResumeLayout(false);
      this.linerPanel1.PerformLayout();
      this.linerPanel8.ResumeLayout(false);
      this.linerPanel8.PerformLayout();
      this.pnlTargetData.ResumeLayout(false);
      this.linerPanel2.ResumeLayout(false);
      this.linerPanel2.PerformLayout();
      this.pnlMcInfo.ResumeLayout(false);
      this.pnlMcInfo.PerformLayout();
      this.panel3.ResumeLayout(false);
      this.panel3.PerformLayout();
      this.ResumeLayout(false);
      this.PerformLayout();

    }
  }
}
