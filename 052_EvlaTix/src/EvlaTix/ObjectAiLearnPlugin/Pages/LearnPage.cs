/*
 * A wizard page edits AI learning settings: train/evaluation split ratio, shuffle or sequential
 * split, model, epoch count and batch size. It edits a working copy, Edit, which is loaded from
 * the project's saved condition when the page is entered. It finds unsaved changes by comparing
 * the serialized bytes of the copy and the saved condition. Moving forward or pressing the learn
 * button writes the copy back and saves the project. Going back with changes asks the user whether
 * to discard them.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ObjectAiLearnPlugin.Pages;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;

namespace EvlaTix.ObjectAiLearnPlugin.Pages;

internal partial class LearnPage : PageBase
{
    /// <summary>
    /// プロジェクト
    /// </summary>
    private ObjectAiLearnProjectConfig Project => Seq.Project;

    /// <summary>
    /// 条件
    /// </summary>
    private ObjectAiLearnCondition Cond => Seq.Project.LearnCond;

    /// <summary>
    /// 変更中の条件
    /// </summary>
    private ObjectAiLearnCondition Edit { get; } = new();

    /// <summary>
    /// 編集中？
    /// 学習条件が編集中かどうか判断する。
    /// </summary>
    public override bool IsEditing => !Cond.ToConfigBytes().SequenceEqual(Edit.ToConfigBytes());

    #region コンストラクタ

    /// <summary>
    /// コンストラクタ
    /// </summary>
    public LearnPage()
    {
        InitializeComponent();
        Gui.Init(this);

        //ラベル
        btnLearn.Text = ResStr(3);
        // Resource strings replace the designer's placeholder texts, so the captions shown are set
        // here and not in InitializeComponent.
        linerPanel3.Header.Text = ResStr(4);
        linerPanel2.Header.Text = ResStr(5);
        linerPanel11.Header.Text = ResStr(6); //モデル
        linerPanel10.Header.Text = ResStr(7); //データ分割方法
        bolUseShuffle.FalseText = ResStr(8); //連番
        bolUseShuffle.TrueText = ResStr(9);  //ランダム
        linerPanel6.Header.Text = ResStr(10); //データ比率
        label2.Text = ResStr(11);
        label1.Text = ResStr(12);
        label3.Text = ResStr(13);
    }

    #endregion


    #region 画面推移指示

    /// <summary>
    /// 「前へ戻る」使用？
    /// </summary>
    public override bool CanUsePrevButton => true;

    /// <summary>
    /// 「次へ進む」使用？
    /// </summary>
    public override bool CanUseNextButton => ExistNextPage;

    /// <summary>
    /// 画面推移時
    /// </summary>
    protected override void OnNavigatingInner()
    {
        // The project is reloaded before Edit is copied from it, so the working copy starts from
        // the current saved condition and IsEditing starts out false.
        Seq.RefreshProject();
        Edit.CopyFrom(Cond);
    }

    /// <summary>
    /// 次の画面に進む
    /// </summary>
    public override void GoForward()
    {
        Save();
        NavigateNext();
    }

    /// <summary>
    /// 「戻る」可能？
    /// </summary>
    /// <returns>未編集、または破棄が了承された場合 true</returns>
    public override bool CheckGoBack()
    {
        // The base change handling runs first so that the last control input is taken into account
        // by the IsEditing comparison.
        OnCtlChange(true);
        if (!IsEditing)
        {
            return true;
        }
        // Returns true only when the user answers OK, so Cancel keeps the page. Confirming
        // discards the edits and never copies them into Cond.
        return Ralvero.Common.Data.MsgBoxButtonsMixIn.IsOk(MsgBox.Show(ResStr(1), Program.Name, MsgBoxButtons.OKCancel, MessageBoxIcon.Warning));
    }

    /// <summary>
    /// 保存
    /// </summary>
    private void Save()
    {
        OnCtlChange(true);
        // Validation runs before the unchanged check, so invalid values are caught even when
        // nothing would be saved.
        Edit.CheckValidate();
        if (!IsEditing)
        {
            return;
        }
        // Cond is touched only when the bytes differ, so an unchanged page never rewrites the
        // project file.
        Cond.CopyFrom(Edit);
        Seq.SaveProject(false);
    }

    #endregion


    #region UI

    /// <summary>
    /// グラフィック入力制御構造
    /// </summary>
    protected override EditorFlow<CommonSeq> Flow
    {
        get
        {
            EditorFlow<CommonSeq> s = new(Seq);
            //学習データ数(比率)修正
            s.Add(numRatio, _ => Edit.TrainDataRatio, (CommonSeq e) => Edit.TrainDataRatioRange);
            //ランダム
            s.Add(bolUseShuffle, _ => Edit.UseShuffle);
            //モデル
            s.Add(() =>
            {
                // This step comes before the cboModel binding so that the combo already lists
                // every model type when Edit.Model is selected.
                cboModel.Items.Set(ObjectAiLearnModelTypeMixIn.GetAll(), x => x.Name());
            });
            s.Add(cboModel, _ => Edit.Model);
            //エポック数
            s.Add(numEpoch, _ => Edit.EpochNum, (CommonSeq e) => Edit.EpochNumRange);
            //バッチサイズ
            s.Add(numBatch, _ => Edit.BatchSize, (CommonSeq e) => Edit.BatchSizeRange);
            //処理終了
            return s;
        }
    }

    /// <summary>
    /// 入力部の値変更時
    /// </summary>
    /// <param name="sender">イベントの発生元オブジェクト</param>
    /// <param name="e">イベント引数</param>
    private void ctl_CtlChange(object sender, EventArgs e)
    {
        OnCtlChange(true);
    }

    #endregion


    #region ボタン挙動

    /// <summary>
    /// 「学習を開始」ボタンを押下
    /// </summary>
    private void btnLearn_Click(object sender, EventArgs e)
    {
        //整合性チェック
        CheckValidate();

        // The flag is set on Edit before Save, so it is part of the byte comparison and is always
        // saved with the other settings.
        Edit.IsLearnStarted = true;
        Save();
        //アプリケーションを学習の推移制御に移す
        Seq.StartLearning();
    }

    /// <summary>
    /// 整合性チェック
    /// </summary>
    private void CheckValidate()
    {
        // The annotated items are split into a training part and a remaining evaluation part. For
        // example, 8 of 10 leaves 2 and passes, while 10 of 10 leaves 0 and throws. A project with
        // only one annotated item can never pass.
        var train = Edit.CalcTrainCount(Project.AnnotatedCount);
        var val = Project.AnnotatedCount - train;
        if (train < 1 || val < 1)
        {
            Program.ThrowException(ResStr(2));
        }
    }

    #endregion


    /// <summary>
    /// 機能固有 文字列取得
    /// </summary>
    /// <param name="no">リソース番号</param>
    /// <returns>文字列</returns>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get("LearnPage", no);


    #region デザイナー生成コード

    protected override void Dispose(bool disposing)
    {
        // components is never assigned in InitializeComponent, so the null check is what keeps
        // this from failing.
        if (disposing && (components != null)) { components.Dispose(); }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        linerPanel1 = new LinerPanel();
        panel1 = new Panel();
        linerPanel5 = new LinerPanel();
        btnLearn = new KMLib.Controls.PrimaryButton();
        panel9 = new Panel();
        linerPanel4 = new LinerPanel();
        panel6 = new Panel();
        linerPanel3 = new LinerPanel();
        numBatch = new NumericBox();
        panel8 = new Panel();
        linerPanel2 = new LinerPanel();
        numEpoch = new NumericBox();
        panel13 = new Panel();
        linerPanel11 = new LinerPanel();
        linerPanel7 = new LinerPanel();
        cboModel = new ComboBox();
        panel12 = new Panel();
        linerPanel10 = new LinerPanel();
        bolUseShuffle = new BoolBox();
        panel7 = new Panel();
        linerPanel6 = new LinerPanel();
        numRatio = new NumericBox();
        panel4 = new Panel();
        panel2 = new Panel();
        panel3 = new Panel();
        label2 = new Label();
        panel5 = new Panel();
        linerPanel8 = new LinerPanel();
        label1 = new Label();
        linerPanel9 = new LinerPanel();
        label3 = new Label();
        pnlMain.SuspendLayout();
        linerPanel1.SuspendLayout();
        panel1.SuspendLayout();
        linerPanel5.SuspendLayout();
        linerPanel4.SuspendLayout();
        panel6.SuspendLayout();
        linerPanel3.SuspendLayout();
        linerPanel2.SuspendLayout();
        linerPanel11.SuspendLayout();
        linerPanel7.SuspendLayout();
        linerPanel10.SuspendLayout();
        linerPanel6.SuspendLayout();
        linerPanel8.SuspendLayout();
        linerPanel9.SuspendLayout();
        SuspendLayout();
        // 
        // pnlMain
        // 
        pnlMain.Controls.Add(linerPanel1);
        pnlMain.Size = new System.Drawing.Size(800, 600);
        pnlMain.TabIndex = 1;
        // 
        // linerPanel1
        // 
        linerPanel1.Controls.Add(panel1);
        linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
        linerPanel1.Header.FontSize = 0F;
        linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel1.Header.Text = "";
        linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel1.Header.Visible = false;
        linerPanel1.Header.Width = 150;
        linerPanel1.Location = new System.Drawing.Point(0, 0);
        linerPanel1.Name = "linerPanel1";
        linerPanel1.Size = new System.Drawing.Size(800, 600);
        linerPanel1.TabIndex = 2;
        linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel1.UnderlineVisible = false;
        // 
        // panel1
        // 
        panel1.AutoSize = true;
        panel1.Controls.Add(linerPanel5);
        panel1.Controls.Add(panel9);
        panel1.Controls.Add(linerPanel4);
        panel1.Controls.Add(panel4);
        panel1.Controls.Add(panel2);
        panel1.Controls.Add(panel3);
        panel1.Controls.Add(label2);
        panel1.Controls.Add(panel5);
        linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
        panel1.Location = new System.Drawing.Point(100, 0);
        panel1.MaximumSize = new System.Drawing.Size(600, 0);
        panel1.MinimumSize = new System.Drawing.Size(600, 0);
        panel1.Name = "panel1";
        panel1.Size = new System.Drawing.Size(600, 600);
        panel1.TabIndex = 0;
        linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Layout);
        // 
        // linerPanel5
        // 
        linerPanel5.Controls.Add(btnLearn);
        linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
        linerPanel5.Header.FontSize = 0F;
        linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel5.Header.Text = "";
        linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel5.Header.Visible = false;
        linerPanel5.Header.Width = 150;
        linerPanel5.Location = new System.Drawing.Point(0, 486);
        linerPanel5.Name = "linerPanel5";
        linerPanel5.Size = new System.Drawing.Size(600, 80);
        linerPanel5.TabIndex = 41;
        linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel5.UnderlineVisible = false;
        // 
        // btnLearn
        // 
        btnLearn.BackColor = System.Drawing.Color.Transparent;
        btnLearn.Font = new System.Drawing.Font("Meiryo UI", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
        linerPanel5.SetHorizontalDock(this.btnLearn, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
        btnLearn.Image = null;
        btnLearn.Location = new System.Drawing.Point(175, 0);
        btnLearn.Name = "btnLearn";
        btnLearn.Size = new System.Drawing.Size(250, 80);
        btnLearn.TabIndex = 2;
        btnLearn.Text = "||学習を開始||";
        linerPanel5.SetVerticalDock(this.btnLearn, Ralvero.Common.UI.LinerPanelVerticalDock.Layout);
        btnLearn.Click += btnLearn_Click;
        // 
        // panel9
        // 
        panel9.Dock = System.Windows.Forms.DockStyle.Top;
        panel9.Location = new System.Drawing.Point(0, 466);
        panel9.Name = "panel9";
        panel9.Size = new System.Drawing.Size(600, 20);
        panel9.TabIndex = 43;
        // 
        // linerPanel4
        // 
        linerPanel4.Controls.Add(panel6);
        linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
        linerPanel4.Header.FontSize = 0F;
        linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel4.Header.Text = "";
        linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel4.Header.Visible = false;
        linerPanel4.Header.Width = 150;
        linerPanel4.Location = new System.Drawing.Point(0, 85);
        linerPanel4.Name = "linerPanel4";
        linerPanel4.Size = new System.Drawing.Size(600, 381);
        linerPanel4.TabIndex = 42;
        linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel4.UnderlineVisible = false;
        // 
        // panel6
        // 
        panel6.Controls.Add(linerPanel3);
        panel6.Controls.Add(panel8);
        panel6.Controls.Add(linerPanel2);
        panel6.Controls.Add(panel13);
        panel6.Controls.Add(linerPanel11);
        panel6.Controls.Add(panel12);
        panel6.Controls.Add(linerPanel9);
        panel6.Controls.Add(linerPanel10);
        panel6.Controls.Add(panel7);
        panel6.Controls.Add(linerPanel8);
        panel6.Controls.Add(linerPanel6);
        linerPanel4.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
        panel6.Location = new System.Drawing.Point(50, 0);
        panel6.MinimumSize = new System.Drawing.Size(500, 0);
        panel6.Name = "panel6";
        panel6.Size = new System.Drawing.Size(500, 381);
        panel6.TabIndex = 36;
        linerPanel4.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Layout);
        // 
        // linerPanel3
        // 
        linerPanel3.Controls.Add(numBatch);
        linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
        linerPanel3.Header.FontSize = 0F;
        linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel3.Header.Text = "||バッチサイズ||";
        linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel3.Header.Visible = true;
        linerPanel3.Header.Width = 150;
        linerPanel3.Location = new System.Drawing.Point(0, 327);
        linerPanel3.Name = "linerPanel3";
        linerPanel3.Size = new System.Drawing.Size(500, 45);
        linerPanel3.TabIndex = 43;
        linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel3.UnderlineVisible = false;
        // 
        // numBatch
        // 
        linerPanel3.SetHorizontalDock(this.numBatch, Ralvero.Common.UI.LinerPanelHorizontalDock.Layout);
        numBatch.Increment = new decimal(new int[] { 0, 0, 0, 0 });
        numBatch.Location = new System.Drawing.Point(150, 11);
        numBatch.Name = "numBatch";
        numBatch.Size = new System.Drawing.Size(100, 23);
        numBatch.TabIndex = 25;
        numBatch.Text = "0";
        numBatch.Value = new decimal(new int[] { 0, 0, 0, 0 });
        linerPanel3.SetVerticalDock(this.numBatch, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        numBatch.Validated += ctl_CtlChange;
        // 
        // panel8
        // 
        panel8.Dock = System.Windows.Forms.DockStyle.Top;
        panel8.Location = new System.Drawing.Point(0, 317);
        panel8.Name = "panel8";
        panel8.Size = new System.Drawing.Size(500, 10);
        panel8.TabIndex = 42;
        // 
        // linerPanel2
        // 
        linerPanel2.Controls.Add(numEpoch);
        linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
        linerPanel2.Header.FontSize = 0F;
        linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel2.Header.Text = "||エポック数||";
        linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel2.Header.Visible = true;
        linerPanel2.Header.Width = 150;
        linerPanel2.Location = new System.Drawing.Point(0, 272);
        linerPanel2.Name = "linerPanel2";
        linerPanel2.Size = new System.Drawing.Size(500, 45);
        linerPanel2.TabIndex = 41;
        linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel2.UnderlineVisible = false;
        // 
        // numEpoch
        // 
        linerPanel2.SetHorizontalDock(this.numEpoch, Ralvero.Common.UI.LinerPanelHorizontalDock.Layout);
        numEpoch.Increment = new decimal(new int[] { 0, 0, 0, 0 });
        numEpoch.Location = new System.Drawing.Point(150, 11);
        numEpoch.Name = "numEpoch";
        numEpoch.Size = new System.Drawing.Size(100, 23);
        numEpoch.TabIndex = 25;
        numEpoch.Text = "0";
        numEpoch.Value = new decimal(new int[] { 0, 0, 0, 0 });
        linerPanel2.SetVerticalDock(this.numEpoch, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        numEpoch.Validated += ctl_CtlChange;
        // 
        // panel13
        // 
        panel13.Dock = System.Windows.Forms.DockStyle.Top;
        panel13.Location = new System.Drawing.Point(0, 262);
        panel13.Name = "panel13";
        panel13.Size = new System.Drawing.Size(500, 10);
        panel13.TabIndex = 40;
        // 
        // linerPanel11
        // 
        linerPanel11.Controls.Add(linerPanel7);
        linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
        linerPanel11.Header.FontSize = 0F;
        linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel11.Header.Text = "||モデル||";
        linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel11.Header.Visible = true;
        linerPanel11.Header.Width = 150;
        linerPanel11.Location = new System.Drawing.Point(0, 217);
        linerPanel11.Name = "linerPanel11";
        linerPanel11.Size = new System.Drawing.Size(500, 45);
        linerPanel11.TabIndex = 39;
        linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel11.UnderlineVisible = false;
        // 
        // linerPanel7
        // 
        linerPanel7.Controls.Add(cboModel);
        linerPanel7.Header.FontSize = 0F;
        linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel7.Header.Text = "";
        linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel7.Header.Visible = false;
        linerPanel7.Header.Width = 150;
        linerPanel11.SetHorizontalDock(this.linerPanel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
        linerPanel7.Location = new System.Drawing.Point(150, 0);
        linerPanel7.Name = "linerPanel7";
        linerPanel7.Size = new System.Drawing.Size(350, 45);
        linerPanel7.TabIndex = 30;
        linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel7.UnderlineVisible = false;
        linerPanel11.SetVerticalDock(this.linerPanel7, Ralvero.Common.UI.LinerPanelVerticalDock.Layout);
        // 
        // cboModel
        // 
        cboModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
        cboModel.FormattingEnabled = true;
        linerPanel7.SetHorizontalDock(this.cboModel, Ralvero.Common.UI.LinerPanelHorizontalDock.Layout);
        cboModel.Location = new System.Drawing.Point(0, 10);
        cboModel.Name = "cboModel";
        cboModel.Size = new System.Drawing.Size(222, 24);
        cboModel.TabIndex = 27;
        linerPanel7.SetVerticalDock(this.cboModel, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        cboModel.Validated += ctl_CtlChange;
        // 
        // panel12
        // 
        panel12.Dock = System.Windows.Forms.DockStyle.Top;
        panel12.Location = new System.Drawing.Point(0, 207);
        panel12.Name = "panel12";
        panel12.Size = new System.Drawing.Size(500, 10);
        panel12.TabIndex = 35;
        // 
        // linerPanel10
        // 
        linerPanel10.Controls.Add(bolUseShuffle);
        linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
        linerPanel10.Header.FontSize = 0F;
        linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel10.Header.Text = "||データ分割方法||";
        linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel10.Header.Visible = true;
        linerPanel10.Header.Width = 150;
        linerPanel10.Location = new System.Drawing.Point(0, 123);
        linerPanel10.Name = "linerPanel10";
        linerPanel10.Size = new System.Drawing.Size(500, 45);
        linerPanel10.TabIndex = 34;
        linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel10.UnderlineVisible = false;
        // 
        // bolUseShuffle
        // 
        bolUseShuffle.FalseText = "||連番||";
        linerPanel10.SetHorizontalDock(this.bolUseShuffle, Ralvero.Common.UI.LinerPanelHorizontalDock.Layout);
        bolUseShuffle.IsVertical = false;
        bolUseShuffle.Location = new System.Drawing.Point(150, 0);
        bolUseShuffle.Name = "bolUseShuffle";
        bolUseShuffle.ReversArrange = true;
        bolUseShuffle.Size = new System.Drawing.Size(300, 45);
        bolUseShuffle.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
        bolUseShuffle.TabIndex = 20;
        bolUseShuffle.TrueText = "||ランダム||";
        bolUseShuffle.Value = true;
        linerPanel10.SetVerticalDock(this.bolUseShuffle, Ralvero.Common.UI.LinerPanelVerticalDock.Layout);
        bolUseShuffle.ValueChanged += ctl_CtlChange;
        // 
        // panel7
        // 
        panel7.Dock = System.Windows.Forms.DockStyle.Top;
        panel7.Location = new System.Drawing.Point(0, 113);
        panel7.Name = "panel7";
        panel7.Size = new System.Drawing.Size(500, 10);
        panel7.TabIndex = 33;
        // 
        // linerPanel6
        // 
        linerPanel6.Controls.Add(numRatio);
        linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
        linerPanel6.Header.FontSize = 0F;
        linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel6.Header.Text = "||データ比率||";
        linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel6.Header.Visible = true;
        linerPanel6.Header.Width = 150;
        linerPanel6.Location = new System.Drawing.Point(0, 0);
        linerPanel6.Name = "linerPanel6";
        linerPanel6.Size = new System.Drawing.Size(500, 45);
        linerPanel6.TabIndex = 31;
        linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel6.UnderlineVisible = false;
        // 
        // numRatio
        // 
        linerPanel6.SetHorizontalDock(this.numRatio, Ralvero.Common.UI.LinerPanelHorizontalDock.Layout);
        numRatio.Increment = new decimal(new int[] { 0, 0, 0, 0 });
        numRatio.Location = new System.Drawing.Point(150, 11);
        numRatio.Name = "numRatio";
        numRatio.Size = new System.Drawing.Size(100, 23);
        numRatio.TabIndex = 22;
        numRatio.Text = "0";
        numRatio.Value = new decimal(new int[] { 0, 0, 0, 0 });
        linerPanel6.SetVerticalDock(this.numRatio, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        numRatio.Validated += ctl_CtlChange;
        // 
        // panel4
        // 
        panel4.Dock = System.Windows.Forms.DockStyle.Top;
        panel4.Location = new System.Drawing.Point(0, 70);
        panel4.Name = "panel4";
        panel4.Size = new System.Drawing.Size(600, 15);
        panel4.TabIndex = 39;
        // 
        // panel2
        // 
        panel2.AutoSize = true;
        panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        panel2.Dock = System.Windows.Forms.DockStyle.Top;
        panel2.Location = new System.Drawing.Point(0, 70);
        panel2.Name = "panel2";
        panel2.Size = new System.Drawing.Size(600, 0);
        panel2.TabIndex = 26;
        // 
        // panel3
        // 
        panel3.Dock = System.Windows.Forms.DockStyle.Top;
        panel3.Location = new System.Drawing.Point(0, 50);
        panel3.Name = "panel3";
        panel3.Size = new System.Drawing.Size(600, 20);
        panel3.TabIndex = 4;
        // 
        // label2
        // 
        label2.Dock = System.Windows.Forms.DockStyle.Top;
        label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
        label2.Location = new System.Drawing.Point(0, 20);
        label2.Name = "label2";
        label2.Size = new System.Drawing.Size(600, 30);
        label2.TabIndex = 3;
        label2.Text = "||学習用設定を行って学習を開始してください。||";
        label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
        // 
        // panel5
        // 
        panel5.Dock = System.Windows.Forms.DockStyle.Top;
        panel5.Location = new System.Drawing.Point(0, 0);
        panel5.Name = "panel5";
        panel5.Size = new System.Drawing.Size(600, 20);
        panel5.TabIndex = 9;
        // 
        // linerPanel8
        // 
        linerPanel8.Controls.Add(label1);
        linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
        linerPanel8.Header.FontSize = 0F;
        linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel8.Header.Text = "";
        linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel8.Header.Visible = true;
        linerPanel8.Header.Width = 150;
        linerPanel8.Location = new System.Drawing.Point(0, 45);
        linerPanel8.Name = "linerPanel8";
        linerPanel8.Size = new System.Drawing.Size(500, 68);
        linerPanel8.TabIndex = 44;
        linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel8.UnderlineVisible = false;
        // 
        // label1
        // 
        label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
        linerPanel8.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
        label1.Location = new System.Drawing.Point(150, 0);
        label1.Name = "label1";
        label1.Size = new System.Drawing.Size(350, 68);
        label1.TabIndex = 24;
        label1.Text = "||*0.8の場合、アノテーション済みデータの前半80%を学習用、後半20%を評価用に分割して学習します。\r\n*全てのラベルが学習用と評価用に含まれるように設定しないと学習が失敗する場合があります。||";
        linerPanel8.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Layout);
        // 
        // linerPanel9
        // 
        linerPanel9.Controls.Add(label3);
        linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
        linerPanel9.Header.FontSize = 0F;
        linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        linerPanel9.Header.Text = "";
        linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        linerPanel9.Header.Visible = true;
        linerPanel9.Header.Width = 150;
        linerPanel9.Location = new System.Drawing.Point(0, 168);
        linerPanel9.Name = "linerPanel9";
        linerPanel9.Size = new System.Drawing.Size(500, 39);
        linerPanel9.TabIndex = 45;
        linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        linerPanel9.UnderlineVisible = false;
        // 
        // label3
        // 
        label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
        linerPanel9.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
        label3.Location = new System.Drawing.Point(150, 0);
        label3.Name = "label3";
        label3.Size = new System.Drawing.Size(350, 39);
        label3.TabIndex = 24;
        label3.Text = "||*ランダムの場合は、アノテーション済みデータをシャッフルした後に学習用、評価用に分割します。||";
        linerPanel9.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Layout);
        // 
        // LearnPage
        // 
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
        Name = "LearnPage";
        Size = new System.Drawing.Size(900, 600);
        pnlMain.ResumeLayout(false);
        linerPanel1.ResumeLayout(false);
        linerPanel1.PerformLayout();
        panel1.ResumeLayout(false);
        panel1.PerformLayout();
        linerPanel5.ResumeLayout(false);
        linerPanel4.ResumeLayout(false);
        panel6.ResumeLayout(false);
        linerPanel3.ResumeLayout(false);
        linerPanel3.PerformLayout();
        linerPanel2.ResumeLayout(false);
        linerPanel2.PerformLayout();
        linerPanel11.ResumeLayout(false);
        linerPanel11.PerformLayout();
        linerPanel7.ResumeLayout(false);
        linerPanel10.ResumeLayout(false);
        linerPanel10.PerformLayout();
        linerPanel6.ResumeLayout(false);
        linerPanel6.PerformLayout();
        linerPanel8.ResumeLayout(false);
        linerPanel8.PerformLayout();
        linerPanel9.ResumeLayout(false);
        linerPanel9.PerformLayout();
        ResumeLayout(false);
    }
    #endregion

    private IContainer components;
    private LinerPanel linerPanel1;
    private Panel panel1;
    private Panel panel3;
    private Label label2;
    private Panel panel5;
    private Panel panel2;
    private Panel panel4;
    private LinerPanel linerPanel5;
    private KMLib.Controls.PrimaryButton btnLearn;
    private LinerPanel linerPanel4;
    private Panel panel6;
    private Panel panel9;
    private LinerPanel linerPanel3;
    private NumericBox numBatch;
    private Panel panel8;
    private LinerPanel linerPanel2;
    private NumericBox numEpoch;
    private Panel panel13;
    private LinerPanel linerPanel11;
    private ComboBox cboModel;
    private Panel panel12;
    private LinerPanel linerPanel10;
    private BoolBox bolUseShuffle;
    private Panel panel7;
    private LinerPanel linerPanel6;
    /// <summary>
    /// This control is bound to Edit.TrainDataRatio in Flow, within Edit.TrainDataRatioRange.
    /// </summary>
    private NumericBox numRatio;
    private LinerPanel linerPanel7;
    private LinerPanel linerPanel8;
    private Label label1;
    private LinerPanel linerPanel9;
    private Label label3;
}
