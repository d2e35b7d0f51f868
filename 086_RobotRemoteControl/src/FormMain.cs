using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using RobotRemoteControl.MyForm.Parts;

namespace RobotRemoteControl
{
    /// <summary>
    /// ロボットリモコン
    /// </summary>
    public partial class FormMain : Form
    {
        #region ■□■□ 画面部品の初期化 ■□■□
        /// <summary>
        /// 画面部品の生成と配置
        /// </summary>
        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(FormMain));

            //メニュー
            menuStrip = new MenuStrip();
            FileToolStripMenuItem = new ToolStripMenuItem();
            TPDisplaySaveToolStripMenuItem = new ToolStripMenuItem();
            DelimiterLineToolStripMenuItem = new ToolStripSeparator();
            FinishToolStripMenuItem = new ToolStripMenuItem();
            ConfigToolStripMenuItem = new ToolStripMenuItem();
            LcdBackgroundColorSettingToolStripMenuItem = new ToolStripMenuItem();
            WordColorSettingToolStripMenuItem = new ToolStripMenuItem();
            textBoxMessageDisplay = new TextBox();
            buttonStart = new Button();

            //LCDパネル
            panel1 = new Panel();
            tableLayoutPanel1 = new TableLayoutPanel();
            pictureBoxLcd1 = new PictureBox();
            pictureBoxLcd2 = new PictureBox();
            pictureBoxLcd3 = new PictureBox();
            pictureBoxLcd4 = new PictureBox();
            pictureBoxLcd5 = new PictureBox();
            pictureBoxLcd6 = new PictureBox();
            pictureBoxLcd7 = new PictureBox();
            pictureBoxLcd8 = new PictureBox();
            pictureBoxLcd9 = new PictureBox();
            panel2 = new Panel();
            tableLayoutPanel2 = new TableLayoutPanel();
            pictureBoxBlinkLcd1 = new PictureBox();
            pictureBoxBlinkLcd2 = new PictureBox();
            pictureBoxBlinkLcd3 = new PictureBox();
            pictureBoxBlinkLcd4 = new PictureBox();
            pictureBoxBlinkLcd5 = new PictureBox();
            pictureBoxBlinkLcd6 = new PictureBox();
            pictureBoxBlinkLcd7 = new PictureBox();
            pictureBoxBlinkLcd8 = new PictureBox();
            pictureBoxBlinkLcd9 = new PictureBox();

            //ラベル
            labelEmg = new Label();
            label2 = new Label();
            label1 = new Label();
            label3 = new Label();
            label4 = new Label();
            label5 = new Label();
            label6 = new Label();
            label7 = new Label();
            label8 = new Label();
            label9 = new Label();
            label0 = new Label();
            labelDot = new Label();
            labelMinus = new Label();

            //ランプ
            lumpPictureBoxSearch = new LumpPictureBox();
            lumpPictureBoxElimination = new LumpPictureBox();
            lumpPictureBoxAmendment = new LumpPictureBox();
            lumpPictureBoxAdd = new LumpPictureBox();
            lumpPictureBoxConsecutive = new LumpPictureBox();
            lumpPictureBoxWork = new LumpPictureBox();
            lumpPictureBoxInterferenceRelease = new LumpPictureBox();
            lumpPictureBoxOutput3 = new LumpPictureBox();
            lumpPictureBoxOutput2 = new LumpPictureBox();

            //ボタン
            roundButtonNumberMinus = new RoundButton();
            roundButtonNumberDot = new RoundButton();
            roundButtonNumber0 = new RoundButton();
            roundButtonNumber3 = new RoundButton();
            roundButtonNumber2 = new RoundButton();
            roundButtonNumber1 = new RoundButton();
            roundButtonNumber6 = new RoundButton();
            roundButtonNumber5 = new RoundButton();
            roundButtonNumber4 = new RoundButton();
            roundButtonNumber9 = new RoundButton();
            roundButtonNumber8 = new RoundButton();
            roundButtonNumber7 = new RoundButton();
            roundButtonOutput3 = new RoundButton();
            roundButtonComeback = new RoundButton();
            roundButtonConsecutive = new RoundButton();
            roundButtonWork = new RoundButton();
            roundButtonAdvance2 = new RoundButton();
            roundButtonRetreat = new RoundButton();
            roundButtonMemory = new RoundButton();
            roundButtonIndicationPointMovement = new RoundButton();
            roundButtonInterferenceRelease = new RoundButton();
            roundButtonWire2 = new RoundButton();
            roundButtonWire1 = new RoundButton();
            roundButtonSearch = new RoundButton();
            roundButtonElimination = new RoundButton();
            roundButtonAmendment = new RoundButton();
            roundButtonAdd = new RoundButton();
            roundButtonAction = new RoundButton();
            roundButtonAxis = new RoundButton();
            roundButtonTool2 = new RoundButton();
            roundButtonTool1 = new RoundButton();
            roundButtonLowSpeed = new RoundButton();
            roundButtonHighSpeed = new RoundButton();
            roundButtonEmergencyStopRelease = new RoundButton();
            roundButtonServoOn = new RoundButton();
            roundButtonOperation12 = new RoundButton();
            roundButtonOperation10 = new RoundButton();
            roundButtonOperation8 = new RoundButton();
            roundButtonOperation6 = new RoundButton();
            roundButtonOperation4 = new RoundButton();
            roundButtonOperation2 = new RoundButton();
            roundButtonOperation11 = new RoundButton();
            roundButtonOperation9 = new RoundButton();
            roundButtonOperation7 = new RoundButton();
            roundButtonOperation5 = new RoundButton();
            roundButtonOperation3 = new RoundButton();
            roundButtonOperation1 = new RoundButton();
            triangleButtonUnder = new TriangleButton();
            triangleButtonRight = new TriangleButton();
            triangleButtonUpper = new TriangleButton();
            triangleButtonRight2 = new TriangleButton();
            triangleButtonLeft = new TriangleButton();
            triangleButtonLeft2 = new TriangleButton();
            lumpPictureBoxOutput1 = new LumpPictureBox();
            roundButtonReturn = new RoundButton();
            roundButtonF5 = new RoundButton();
            roundButtonF4 = new RoundButton();
            roundButtonF2 = new RoundButton();
            roundButtonF3 = new RoundButton();
            roundButtonMonitor = new RoundButton();
            roundButtonF1 = new RoundButton();
            roundButtonOutput2 = new RoundButton();
            roundButtonOutput1 = new RoundButton();
            roundButtonAdvance = new RoundButton();
            roundButtonEmergencyStopLump = new RoundButton();

            menuStrip.SuspendLayout();
            panel1.SuspendLayout();
            tableLayoutPanel1.SuspendLayout();
            ((ISupportInitialize)pictureBoxLcd1).BeginInit();
            ((ISupportInitialize)pictureBoxLcd2).BeginInit();
            ((ISupportInitialize)pictureBoxLcd3).BeginInit();
            ((ISupportInitialize)pictureBoxLcd4).BeginInit();
            ((ISupportInitialize)pictureBoxLcd5).BeginInit();
            ((ISupportInitialize)pictureBoxLcd6).BeginInit();
            ((ISupportInitialize)pictureBoxLcd7).BeginInit();
            ((ISupportInitialize)pictureBoxLcd8).BeginInit();
            ((ISupportInitialize)pictureBoxLcd9).BeginInit();
            panel2.SuspendLayout();
            tableLayoutPanel2.SuspendLayout();
            ((ISupportInitialize)pictureBoxBlinkLcd1).BeginInit();
            ((ISupportInitialize)pictureBoxBlinkLcd2).BeginInit();
            ((ISupportInitialize)pictureBoxBlinkLcd3).BeginInit();
            ((ISupportInitialize)pictureBoxBlinkLcd4).BeginInit();
            ((ISupportInitialize)pictureBoxBlinkLcd5).BeginInit();
            ((ISupportInitialize)pictureBoxBlinkLcd6).BeginInit();
            ((ISupportInitialize)pictureBoxBlinkLcd7).BeginInit();
            ((ISupportInitialize)pictureBoxBlinkLcd8).BeginInit();
            ((ISupportInitialize)pictureBoxBlinkLcd9).BeginInit();
            ((ISupportInitialize)lumpPictureBoxSearch).BeginInit();
            ((ISupportInitialize)lumpPictureBoxElimination).BeginInit();
            ((ISupportInitialize)lumpPictureBoxAmendment).BeginInit();
            ((ISupportInitialize)lumpPictureBoxAdd).BeginInit();
            ((ISupportInitialize)lumpPictureBoxConsecutive).BeginInit();
            ((ISupportInitialize)lumpPictureBoxWork).BeginInit();
            ((ISupportInitialize)lumpPictureBoxInterferenceRelease).BeginInit();
            ((ISupportInitialize)lumpPictureBoxOutput3).BeginInit();
            ((ISupportInitialize)lumpPictureBoxOutput2).BeginInit();
            ((ISupportInitialize)lumpPictureBoxOutput1).BeginInit();
            SuspendLayout();

            //menuStrip
            menuStrip.ImageScalingSize = new Size(20, 20);
            menuStrip.Items.AddRange(new ToolStripItem[] { FileToolStripMenuItem, ConfigToolStripMenuItem });
            resources.ApplyResources(menuStrip, "menuStrip");
            menuStrip.Name = "menuStrip";

            //ファイル
            FileToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] { TPDisplaySaveToolStripMenuItem, DelimiterLineToolStripMenuItem, FinishToolStripMenuItem });
            FileToolStripMenuItem.Name = "FileToolStripMenuItem";
            resources.ApplyResources(FileToolStripMenuItem, "FileToolStripMenuItem");

            TPDisplaySaveToolStripMenuItem.Name = "TPDisplaySaveToolStripMenuItem";
            resources.ApplyResources(TPDisplaySaveToolStripMenuItem, "TPDisplaySaveToolStripMenuItem");
            TPDisplaySaveToolStripMenuItem.Click += TPDisplaySaveToolStripMenuItem_Click;

            DelimiterLineToolStripMenuItem.Name = "DelimiterLineToolStripMenuItem";
            resources.ApplyResources(DelimiterLineToolStripMenuItem, "DelimiterLineToolStripMenuItem");

            FinishToolStripMenuItem.Name = "FinishToolStripMenuItem";
            resources.ApplyResources(FinishToolStripMenuItem, "FinishToolStripMenuItem");
            FinishToolStripMenuItem.Click += FinishToolStripMenuItem_Click;

            //設定
            ConfigToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] { LcdBackgroundColorSettingToolStripMenuItem, WordColorSettingToolStripMenuItem });
            ConfigToolStripMenuItem.Name = "ConfigToolStripMenuItem";
            resources.ApplyResources(ConfigToolStripMenuItem, "ConfigToolStripMenuItem");

            LcdBackgroundColorSettingToolStripMenuItem.Name = "LcdBackgroundColorSettingToolStripMenuItem";
            resources.ApplyResources(LcdBackgroundColorSettingToolStripMenuItem, "LcdBackgroundColorSettingToolStripMenuItem");
            LcdBackgroundColorSettingToolStripMenuItem.Click += LcdColorSettingToolStripMenuItem_Click;

            WordColorSettingToolStripMenuItem.Name = "WordColorSettingToolStripMenuItem";
            resources.ApplyResources(WordColorSettingToolStripMenuItem, "WordColorSettingToolStripMenuItem");
            WordColorSettingToolStripMenuItem.Click += CharacterColorSettingToolStripMenuItem_Click;

            //メッセージ表示
            resources.ApplyResources(textBoxMessageDisplay, "textBoxMessageDisplay");
            textBoxMessageDisplay.Name = "textBoxMessageDisplay";
            textBoxMessageDisplay.ReadOnly = true;
            textBoxMessageDisplay.TabStop = false;

            //スタートボタン
            buttonStart.BackColor = Color.Green;
            buttonStart.Cursor = Cursors.Hand;
            resources.ApplyResources(buttonStart, "buttonStart");
            buttonStart.ForeColor = Color.Silver;
            buttonStart.Name = "buttonStart";
            buttonStart.UseVisualStyleBackColor = false;
            buttonStart.Paint += button_RePaint;
            buttonStart.MouseDown += ButtonMouseDown;
            buttonStart.MouseUp += ButtonMouseUp;

            //panel1
            panel1.Controls.Add(tableLayoutPanel1);
            panel1.Controls.Add(panel2);
            resources.ApplyResources(panel1, "panel1");
            panel1.Name = "panel1";

            //tableLayoutPanel1
            tableLayoutPanel1.BackColor = SystemColors.Control;
            resources.ApplyResources(tableLayoutPanel1, "tableLayoutPanel1");
            tableLayoutPanel1.Controls.Add(pictureBoxLcd1, 0, 0);
            tableLayoutPanel1.Controls.Add(pictureBoxLcd2, 0, 1);
            tableLayoutPanel1.Controls.Add(pictureBoxLcd3, 0, 2);
            tableLayoutPanel1.Controls.Add(pictureBoxLcd4, 0, 3);
            tableLayoutPanel1.Controls.Add(pictureBoxLcd5, 0, 4);
            tableLayoutPanel1.Controls.Add(pictureBoxLcd6, 0, 5);
            tableLayoutPanel1.Controls.Add(pictureBoxLcd7, 0, 6);
            tableLayoutPanel1.Controls.Add(pictureBoxLcd8, 0, 7);
            tableLayoutPanel1.Controls.Add(pictureBoxLcd9, 0, 8);
            tableLayoutPanel1.Name = "tableLayoutPanel1";

            //LcdPanel1
            pictureBoxLcd1.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxLcd1, "pictureBoxLcd1");
            pictureBoxLcd1.Name = "pictureBoxLcd1";
            pictureBoxLcd1.TabStop = false;

            //LcdPanel2
            pictureBoxLcd2.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxLcd2, "pictureBoxLcd2");
            pictureBoxLcd2.Name = "pictureBoxLcd2";
            pictureBoxLcd2.TabStop = false;

            //LcdPanel3
            pictureBoxLcd3.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxLcd3, "pictureBoxLcd3");
            pictureBoxLcd3.Name = "pictureBoxLcd3";
            pictureBoxLcd3.TabStop = false;

            //LcdPanel4
            pictureBoxLcd4.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxLcd4, "pictureBoxLcd4");
            pictureBoxLcd4.Name = "pictureBoxLcd4";
            pictureBoxLcd4.TabStop = false;

            //LcdPanel5
            pictureBoxLcd5.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxLcd5, "pictureBoxLcd5");
            pictureBoxLcd5.Name = "pictureBoxLcd5";
            pictureBoxLcd5.TabStop = false;

            //LcdPanel6
            pictureBoxLcd6.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxLcd6, "pictureBoxLcd6");
            pictureBoxLcd6.Name = "pictureBoxLcd6";
            pictureBoxLcd6.TabStop = false;

            //LcdPanel7
            pictureBoxLcd7.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxLcd7, "pictureBoxLcd7");
            pictureBoxLcd7.Name = "pictureBoxLcd7";
            pictureBoxLcd7.TabStop = false;

            //LcdPanel8
            pictureBoxLcd8.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxLcd8, "pictureBoxLcd8");
            pictureBoxLcd8.Name = "pictureBoxLcd8";
            pictureBoxLcd8.TabStop = false;

            //LcdPanel9
            pictureBoxLcd9.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxLcd9, "pictureBoxLcd9");
            pictureBoxLcd9.Name = "pictureBoxLcd9";
            pictureBoxLcd9.TabStop = false;

            //panel2
            panel2.Controls.Add(tableLayoutPanel2);
            resources.ApplyResources(panel2, "panel2");
            panel2.Name = "panel2";

            //tableLayoutPanel2
            resources.ApplyResources(tableLayoutPanel2, "tableLayoutPanel2");
            tableLayoutPanel2.Controls.Add(pictureBoxBlinkLcd1, 0, 0);
            tableLayoutPanel2.Controls.Add(pictureBoxBlinkLcd2, 0, 1);
            tableLayoutPanel2.Controls.Add(pictureBoxBlinkLcd3, 0, 2);
            tableLayoutPanel2.Controls.Add(pictureBoxBlinkLcd4, 0, 3);
            tableLayoutPanel2.Controls.Add(pictureBoxBlinkLcd5, 0, 4);
            tableLayoutPanel2.Controls.Add(pictureBoxBlinkLcd6, 0, 5);
            tableLayoutPanel2.Controls.Add(pictureBoxBlinkLcd7, 0, 6);
            tableLayoutPanel2.Controls.Add(pictureBoxBlinkLcd8, 0, 7);
            tableLayoutPanel2.Controls.Add(pictureBoxBlinkLcd9, 0, 8);
            tableLayoutPanel2.Name = "tableLayoutPanel2";

            //BlinkLcd1
            pictureBoxBlinkLcd1.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxBlinkLcd1, "pictureBoxBlinkLcd1");
            pictureBoxBlinkLcd1.Name = "pictureBoxBlinkLcd1";
            pictureBoxBlinkLcd1.TabStop = false;

            //BlinkLcd2
            pictureBoxBlinkLcd2.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxBlinkLcd2, "pictureBoxBlinkLcd2");
            pictureBoxBlinkLcd2.Name = "pictureBoxBlinkLcd2";
            pictureBoxBlinkLcd2.TabStop = false;

            //BlinkLcd3
            pictureBoxBlinkLcd3.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxBlinkLcd3, "pictureBoxBlinkLcd3");
            pictureBoxBlinkLcd3.Name = "pictureBoxBlinkLcd3";
            pictureBoxBlinkLcd3.TabStop = false;

            //BlinkLcd4
            pictureBoxBlinkLcd4.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxBlinkLcd4, "pictureBoxBlinkLcd4");
            pictureBoxBlinkLcd4.Name = "pictureBoxBlinkLcd4";
            pictureBoxBlinkLcd4.TabStop = false;

            //BlinkLcd5
            pictureBoxBlinkLcd5.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxBlinkLcd5, "pictureBoxBlinkLcd5");
            pictureBoxBlinkLcd5.Name = "pictureBoxBlinkLcd5";
            pictureBoxBlinkLcd5.TabStop = false;

            //BlinkLcd6
            pictureBoxBlinkLcd6.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxBlinkLcd6, "pictureBoxBlinkLcd6");
            pictureBoxBlinkLcd6.Name = "pictureBoxBlinkLcd6";
            pictureBoxBlinkLcd6.TabStop = false;

            //BlinkLcd7
            pictureBoxBlinkLcd7.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxBlinkLcd7, "pictureBoxBlinkLcd7");
            pictureBoxBlinkLcd7.Name = "pictureBoxBlinkLcd7";
            pictureBoxBlinkLcd7.TabStop = false;

            //BlinkLcd8
            pictureBoxBlinkLcd8.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxBlinkLcd8, "pictureBoxBlinkLcd8");
            pictureBoxBlinkLcd8.Name = "pictureBoxBlinkLcd8";
            pictureBoxBlinkLcd8.TabStop = false;

            //BlinkLcd9
            pictureBoxBlinkLcd9.BackColor = Color.Black;
            resources.ApplyResources(pictureBoxBlinkLcd9, "pictureBoxBlinkLcd9");
            pictureBoxBlinkLcd9.Name = "pictureBoxBlinkLcd9";
            pictureBoxBlinkLcd9.TabStop = false;

            //非常停止ラベル
            resources.ApplyResources(labelEmg, "labelEmg");
            labelEmg.Name = "labelEmg";

            //label2
            label2.BackColor = Color.LightBlue;
            label2.Cursor = Cursors.Hand;
            resources.ApplyResources(label2, "label2");
            label2.Name = "label2";
            label2.MouseDown += LabelMouseDown;
            label2.MouseMove += LabelMouseMove;
            label2.MouseUp += LabelMouseUp;

            //label1
            label1.BackColor = Color.LightBlue;
            label1.Cursor = Cursors.Hand;
            resources.ApplyResources(label1, "label1");
            label1.Name = "label1";
            label1.MouseDown += LabelMouseDown;
            label1.MouseMove += LabelMouseMove;
            label1.MouseUp += LabelMouseUp;

            //label3
            label3.BackColor = Color.LightBlue;
            label3.Cursor = Cursors.Hand;
            resources.ApplyResources(label3, "label3");
            label3.Name = "label3";
            label3.MouseDown += LabelMouseDown;
            label3.MouseMove += LabelMouseMove;
            label3.MouseUp += LabelMouseUp;

            //label4
            label4.BackColor = Color.LightBlue;
            label4.Cursor = Cursors.Hand;
            resources.ApplyResources(label4, "label4");
            label4.Name = "label4";
            label4.MouseDown += LabelMouseDown;
            label4.MouseMove += LabelMouseMove;
            label4.MouseUp += LabelMouseUp;

            //label5
            label5.BackColor = Color.LightBlue;
            label5.Cursor = Cursors.Hand;
            resources.ApplyResources(label5, "label5");
            label5.Name = "label5";
            label5.MouseDown += LabelMouseDown;
            label5.MouseMove += LabelMouseMove;
            label5.MouseUp += LabelMouseUp;

            //label6
            label6.BackColor = Color.LightBlue;
            label6.Cursor = Cursors.Hand;
            resources.ApplyResources(label6, "label6");
            label6.Name = "label6";
            label6.MouseDown += LabelMouseDown;
            label6.MouseMove += LabelMouseMove;
            label6.MouseUp += LabelMouseUp;

            //label7
            label7.BackColor = Color.LightBlue;
            label7.Cursor = Cursors.Hand;
            resources.ApplyResources(label7, "label7");
            label7.Name = "label7";
            label7.MouseDown += LabelMouseDown;
            label7.MouseMove += LabelMouseMove;
            label7.MouseUp += LabelMouseUp;

            //label8
            label8.BackColor = Color.LightBlue;
            label8.Cursor = Cursors.Hand;
            resources.ApplyResources(label8, "label8");
            label8.Name = "label8";
            label8.MouseDown += LabelMouseDown;
            label8.MouseMove += LabelMouseMove;
            label8.MouseUp += LabelMouseUp;

            //label9
            label9.BackColor = Color.LightBlue;
            label9.Cursor = Cursors.Hand;
            resources.ApplyResources(label9, "label9");
            label9.Name = "label9";
            label9.MouseDown += LabelMouseDown;
            label9.MouseMove += LabelMouseMove;
            label9.MouseUp += LabelMouseUp;

            //label0
            label0.BackColor = Color.LightBlue;
            label0.Cursor = Cursors.Hand;
            resources.ApplyResources(label0, "label0");
            label0.Name = "label0";
            label0.MouseDown += LabelMouseDown;
            label0.MouseMove += LabelMouseMove;
            label0.MouseUp += LabelMouseUp;

            //labelDot
            labelDot.BackColor = Color.LightBlue;
            labelDot.Cursor = Cursors.Hand;
            resources.ApplyResources(labelDot, "labelDot");
            labelDot.Name = "labelDot";
            labelDot.MouseDown += LabelMouseDown;
            labelDot.MouseMove += LabelMouseMove;
            labelDot.MouseUp += LabelMouseUp;

            //labelMinus
            labelMinus.BackColor = Color.LightBlue;
            labelMinus.Cursor = Cursors.Hand;
            resources.ApplyResources(labelMinus, "labelMinus");
            labelMinus.Name = "labelMinus";
            labelMinus.MouseDown += LabelMouseDown;
            labelMinus.MouseMove += LabelMouseMove;
            labelMinus.MouseUp += LabelMouseUp;

            //検索ランプ
            lumpPictureBoxSearch.BackColor = SystemColors.ControlDark;
            lumpPictureBoxSearch.BezelColor = SystemColors.ControlDark;
            lumpPictureBoxSearch.BodyColor = Color.White;
            lumpPictureBoxSearch.ForeColor = SystemColors.ControlDark;
            resources.ApplyResources(lumpPictureBoxSearch, "lumpPictureBoxSearch");
            lumpPictureBoxSearch.Name = "lumpPictureBoxSearch";
            lumpPictureBoxSearch.TabStop = false;

            //削除ランプ
            lumpPictureBoxElimination.BackColor = SystemColors.ControlDark;
            lumpPictureBoxElimination.BezelColor = SystemColors.ControlDark;
            lumpPictureBoxElimination.BodyColor = Color.White;
            lumpPictureBoxElimination.ForeColor = SystemColors.ControlDark;
            resources.ApplyResources(lumpPictureBoxElimination, "lumpPictureBoxElimination");
            lumpPictureBoxElimination.Name = "lumpPictureBoxElimination";
            lumpPictureBoxElimination.TabStop = false;

            //修正ランプ
            lumpPictureBoxAmendment.BackColor = SystemColors.ControlDark;
            lumpPictureBoxAmendment.BezelColor = SystemColors.ControlDark;
            lumpPictureBoxAmendment.BodyColor = Color.White;
            lumpPictureBoxAmendment.ForeColor = SystemColors.ControlDark;
            resources.ApplyResources(lumpPictureBoxAmendment, "lumpPictureBoxAmendment");
            lumpPictureBoxAmendment.Name = "lumpPictureBoxAmendment";
            lumpPictureBoxAmendment.TabStop = false;

            //追加ランプ
            lumpPictureBoxAdd.BackColor = SystemColors.ControlDark;
            lumpPictureBoxAdd.BezelColor = SystemColors.ControlDark;
            lumpPictureBoxAdd.BodyColor = Color.White;
            lumpPictureBoxAdd.ForeColor = SystemColors.ControlDark;
            resources.ApplyResources(lumpPictureBoxAdd, "lumpPictureBoxAdd");
            lumpPictureBoxAdd.Name = "lumpPictureBoxAdd";
            lumpPictureBoxAdd.TabStop = false;

            //連続ランプ
            lumpPictureBoxConsecutive.BackColor = Color.DarkCyan;
            lumpPictureBoxConsecutive.BezelColor = Color.DarkCyan;
            lumpPictureBoxConsecutive.BodyColor = Color.White;
            lumpPictureBoxConsecutive.ForeColor = Color.DarkCyan;
            resources.ApplyResources(lumpPictureBoxConsecutive, "lumpPictureBoxConsecutive");
            lumpPictureBoxConsecutive.Name = "lumpPictureBoxConsecutive";
            lumpPictureBoxConsecutive.TabStop = false;

            //作業ランプ
            lumpPictureBoxWork.BackColor = Color.DarkCyan;
            lumpPictureBoxWork.BezelColor = Color.DarkCyan;
            lumpPictureBoxWork.BodyColor = Color.White;
            lumpPictureBoxWork.ForeColor = Color.DarkCyan;
            resources.ApplyResources(lumpPictureBoxWork, "lumpPictureBoxWork");
            lumpPictureBoxWork.Name = "lumpPictureBoxWork";
            lumpPictureBoxWork.TabStop = false;

            //干渉解除ランプ
            lumpPictureBoxInterferenceRelease.BackColor = Color.DarkCyan;
            lumpPictureBoxInterferenceRelease.BezelColor = Color.DarkCyan;
            lumpPictureBoxInterferenceRelease.BodyColor = Color.White;
            lumpPictureBoxInterferenceRelease.ForeColor = Color.DarkCyan;
            resources.ApplyResources(lumpPictureBoxInterferenceRelease, "lumpPictureBoxInterferenceRelease");
            lumpPictureBoxInterferenceRelease.Name = "lumpPictureBoxInterferenceRelease";
            lumpPictureBoxInterferenceRelease.TabStop = false;

            //出力3ランプ
            lumpPictureBoxOutput3.BackColor = Color.SlateBlue;
            lumpPictureBoxOutput3.BezelColor = Color.SlateBlue;
            lumpPictureBoxOutput3.BodyColor = Color.White;
            lumpPictureBoxOutput3.ForeColor = Color.SlateBlue;
            resources.ApplyResources(lumpPictureBoxOutput3, "lumpPictureBoxOutput3");
            lumpPictureBoxOutput3.Name = "lumpPictureBoxOutput3";
            lumpPictureBoxOutput3.TabStop = false;

            //出力2ランプ
            lumpPictureBoxOutput2.BackColor = Color.SlateBlue;
            lumpPictureBoxOutput2.BezelColor = Color.SlateBlue;
            lumpPictureBoxOutput2.BodyColor = Color.White;
            lumpPictureBoxOutput2.ForeColor = Color.SlateBlue;
            resources.ApplyResources(lumpPictureBoxOutput2, "lumpPictureBoxOutput2");
            lumpPictureBoxOutput2.Name = "lumpPictureBoxOutput2";
            lumpPictureBoxOutput2.TabStop = false;

            //テンキー －
            roundButtonNumberMinus.BezelColor = Color.Black;
            roundButtonNumberMinus.BezelWidth = 1f;
            roundButtonNumberMinus.BodyColor = Color.LightBlue;
            roundButtonNumberMinus.BottomLeftRoundRatio = 0.4f;
            roundButtonNumberMinus.BottomRightRoundRatio = 0.4f;
            roundButtonNumberMinus.Cursor = Cursors.Hand;
            roundButtonNumberMinus.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumberMinus, "roundButtonNumberMinus");
            roundButtonNumberMinus.EndEllipsis = false;
            roundButtonNumberMinus.ForeColor = Color.Black;
            roundButtonNumberMinus.HighlightOffset = -30;
            roundButtonNumberMinus.Name = "roundButtonNumberMinus";
            roundButtonNumberMinus.TopLeftRoundRatio = 0.4f;
            roundButtonNumberMinus.TopRightRoundRatio = 0.4f;
            roundButtonNumberMinus.UseVisualStyleBackColor = true;
            roundButtonNumberMinus.YOffset = 15;
            roundButtonNumberMinus.MouseDown += ButtonMouseDown;
            roundButtonNumberMinus.MouseMove += ButtonMouseMove;
            roundButtonNumberMinus.MouseUp += ButtonMouseUp;

            //テンキー ．
            roundButtonNumberDot.BezelColor = Color.Black;
            roundButtonNumberDot.BezelWidth = 1f;
            roundButtonNumberDot.BodyColor = Color.LightBlue;
            roundButtonNumberDot.BottomLeftRoundRatio = 0.4f;
            roundButtonNumberDot.BottomRightRoundRatio = 0.4f;
            roundButtonNumberDot.Cursor = Cursors.Hand;
            roundButtonNumberDot.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumberDot, "roundButtonNumberDot");
            roundButtonNumberDot.EndEllipsis = false;
            roundButtonNumberDot.ForeColor = Color.Black;
            roundButtonNumberDot.HighlightOffset = -30;
            roundButtonNumberDot.Name = "roundButtonNumberDot";
            roundButtonNumberDot.TopLeftRoundRatio = 0.4f;
            roundButtonNumberDot.TopRightRoundRatio = 0.4f;
            roundButtonNumberDot.UseVisualStyleBackColor = true;
            roundButtonNumberDot.YOffset = 15;
            roundButtonNumberDot.MouseDown += ButtonMouseDown;
            roundButtonNumberDot.MouseMove += ButtonMouseMove;
            roundButtonNumberDot.MouseUp += ButtonMouseUp;

            //テンキー ０
            roundButtonNumber0.BezelColor = Color.Black;
            roundButtonNumber0.BezelWidth = 1f;
            roundButtonNumber0.BodyColor = Color.LightBlue;
            roundButtonNumber0.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber0.BottomRightRoundRatio = 0.4f;
            roundButtonNumber0.Cursor = Cursors.Hand;
            roundButtonNumber0.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber0, "roundButtonNumber0");
            roundButtonNumber0.EndEllipsis = false;
            roundButtonNumber0.ForeColor = Color.Black;
            roundButtonNumber0.HighlightOffset = -30;
            roundButtonNumber0.Name = "roundButtonNumber0";
            roundButtonNumber0.TopLeftRoundRatio = 0.4f;
            roundButtonNumber0.TopRightRoundRatio = 0.4f;
            roundButtonNumber0.UseVisualStyleBackColor = true;
            roundButtonNumber0.YOffset = 15;
            roundButtonNumber0.MouseDown += ButtonMouseDown;
            roundButtonNumber0.MouseMove += ButtonMouseMove;
            roundButtonNumber0.MouseUp += ButtonMouseUp;

            //テンキー ３
            roundButtonNumber3.BezelColor = Color.Black;
            roundButtonNumber3.BezelWidth = 1f;
            roundButtonNumber3.BodyColor = Color.LightBlue;
            roundButtonNumber3.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber3.BottomRightRoundRatio = 0.4f;
            roundButtonNumber3.Cursor = Cursors.Hand;
            roundButtonNumber3.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber3, "roundButtonNumber3");
            roundButtonNumber3.EndEllipsis = false;
            roundButtonNumber3.ForeColor = Color.Black;
            roundButtonNumber3.HighlightOffset = -30;
            roundButtonNumber3.Name = "roundButtonNumber3";
            roundButtonNumber3.TopLeftRoundRatio = 0.4f;
            roundButtonNumber3.TopRightRoundRatio = 0.4f;
            roundButtonNumber3.UseVisualStyleBackColor = true;
            roundButtonNumber3.YOffset = 15;
            roundButtonNumber3.MouseDown += ButtonMouseDown;
            roundButtonNumber3.MouseMove += ButtonMouseMove;
            roundButtonNumber3.MouseUp += ButtonMouseUp;

            //テンキー ２
            roundButtonNumber2.BezelColor = Color.Black;
            roundButtonNumber2.BezelWidth = 1f;
            roundButtonNumber2.BodyColor = Color.LightBlue;
            roundButtonNumber2.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber2.BottomRightRoundRatio = 0.4f;
            roundButtonNumber2.Cursor = Cursors.Hand;
            roundButtonNumber2.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber2, "roundButtonNumber2");
            roundButtonNumber2.EndEllipsis = false;
            roundButtonNumber2.ForeColor = Color.Black;
            roundButtonNumber2.HighlightOffset = -30;
            roundButtonNumber2.Name = "roundButtonNumber2";
            roundButtonNumber2.TopLeftRoundRatio = 0.4f;
            roundButtonNumber2.TopRightRoundRatio = 0.4f;
            roundButtonNumber2.UseVisualStyleBackColor = true;
            roundButtonNumber2.YOffset = 17;
            roundButtonNumber2.MouseDown += ButtonMouseDown;
            roundButtonNumber2.MouseMove += ButtonMouseMove;
            roundButtonNumber2.MouseUp += ButtonMouseUp;

            //テンキー １
            roundButtonNumber1.BezelColor = Color.Black;
            roundButtonNumber1.BezelWidth = 1f;
            roundButtonNumber1.BodyColor = Color.LightBlue;
            roundButtonNumber1.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber1.BottomRightRoundRatio = 0.4f;
            roundButtonNumber1.Cursor = Cursors.Hand;
            roundButtonNumber1.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber1, "roundButtonNumber1");
            roundButtonNumber1.EndEllipsis = false;
            roundButtonNumber1.ForeColor = Color.Black;
            roundButtonNumber1.HighlightOffset = -30;
            roundButtonNumber1.Name = "roundButtonNumber1";
            roundButtonNumber1.TopLeftRoundRatio = 0.4f;
            roundButtonNumber1.TopRightRoundRatio = 0.4f;
            roundButtonNumber1.UseVisualStyleBackColor = true;
            roundButtonNumber1.YOffset = 15;
            roundButtonNumber1.MouseDown += ButtonMouseDown;
            roundButtonNumber1.MouseMove += ButtonMouseMove;
            roundButtonNumber1.MouseUp += ButtonMouseUp;

            //テンキー ６
            roundButtonNumber6.BezelColor = Color.Black;
            roundButtonNumber6.BezelWidth = 1f;
            roundButtonNumber6.BodyColor = Color.LightBlue;
            roundButtonNumber6.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber6.BottomRightRoundRatio = 0.4f;
            roundButtonNumber6.Cursor = Cursors.Hand;
            roundButtonNumber6.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber6, "roundButtonNumber6");
            roundButtonNumber6.EndEllipsis = false;
            roundButtonNumber6.ForeColor = Color.Black;
            roundButtonNumber6.HighlightOffset = -30;
            roundButtonNumber6.Name = "roundButtonNumber6";
            roundButtonNumber6.TopLeftRoundRatio = 0.4f;
            roundButtonNumber6.TopRightRoundRatio = 0.4f;
            roundButtonNumber6.UseVisualStyleBackColor = true;
            roundButtonNumber6.YOffset = 15;
            roundButtonNumber6.MouseDown += ButtonMouseDown;
            roundButtonNumber6.MouseMove += ButtonMouseMove;
            roundButtonNumber6.MouseUp += ButtonMouseUp;

            //テンキー ５
            roundButtonNumber5.BezelColor = Color.Black;
            roundButtonNumber5.BezelWidth = 1f;
            roundButtonNumber5.BodyColor = Color.LightBlue;
            roundButtonNumber5.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber5.BottomRightRoundRatio = 0.4f;
            roundButtonNumber5.Cursor = Cursors.Hand;
            roundButtonNumber5.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber5, "roundButtonNumber5");
            roundButtonNumber5.EndEllipsis = false;
            roundButtonNumber5.ForeColor = Color.Black;
            roundButtonNumber5.HighlightOffset = -30;
            roundButtonNumber5.Name = "roundButtonNumber5";
            roundButtonNumber5.TopLeftRoundRatio = 0.4f;
            roundButtonNumber5.TopRightRoundRatio = 0.4f;
            roundButtonNumber5.UseVisualStyleBackColor = true;
            roundButtonNumber5.YOffset = 15;
            roundButtonNumber5.MouseDown += ButtonMouseDown;
            roundButtonNumber5.MouseMove += ButtonMouseMove;
            roundButtonNumber5.MouseUp += ButtonMouseUp;

            //テンキー ４
            roundButtonNumber4.BezelColor = Color.Black;
            roundButtonNumber4.BezelWidth = 1f;
            roundButtonNumber4.BodyColor = Color.LightBlue;
            roundButtonNumber4.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber4.BottomRightRoundRatio = 0.4f;
            roundButtonNumber4.Cursor = Cursors.Hand;
            roundButtonNumber4.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber4, "roundButtonNumber4");
            roundButtonNumber4.EndEllipsis = false;
            roundButtonNumber4.ForeColor = Color.Black;
            roundButtonNumber4.HighlightOffset = -30;
            roundButtonNumber4.Name = "roundButtonNumber4";
            roundButtonNumber4.TopLeftRoundRatio = 0.4f;
            roundButtonNumber4.TopRightRoundRatio = 0.4f;
            roundButtonNumber4.UseVisualStyleBackColor = true;
            roundButtonNumber4.YOffset = 15;
            roundButtonNumber4.MouseDown += ButtonMouseDown;
            roundButtonNumber4.MouseMove += ButtonMouseMove;
            roundButtonNumber4.MouseUp += ButtonMouseUp;

            //テンキー ９
            roundButtonNumber9.BezelColor = Color.Black;
            roundButtonNumber9.BezelWidth = 1f;
            roundButtonNumber9.BodyColor = Color.LightBlue;
            roundButtonNumber9.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber9.BottomRightRoundRatio = 0.4f;
            roundButtonNumber9.Cursor = Cursors.Hand;
            roundButtonNumber9.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber9, "roundButtonNumber9");
            roundButtonNumber9.EndEllipsis = false;
            roundButtonNumber9.ForeColor = Color.Black;
            roundButtonNumber9.HighlightOffset = -30;
            roundButtonNumber9.Name = "roundButtonNumber9";
            roundButtonNumber9.TopLeftRoundRatio = 0.4f;
            roundButtonNumber9.TopRightRoundRatio = 0.4f;
            roundButtonNumber9.UseVisualStyleBackColor = true;
            roundButtonNumber9.YOffset = 15;
            roundButtonNumber9.MouseDown += ButtonMouseDown;
            roundButtonNumber9.MouseMove += ButtonMouseMove;
            roundButtonNumber9.MouseUp += ButtonMouseUp;

            //テンキー ８
            roundButtonNumber8.BezelColor = Color.Black;
            roundButtonNumber8.BezelWidth = 1f;
            roundButtonNumber8.BodyColor = Color.LightBlue;
            roundButtonNumber8.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber8.BottomRightRoundRatio = 0.4f;
            roundButtonNumber8.Cursor = Cursors.Hand;
            roundButtonNumber8.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber8, "roundButtonNumber8");
            roundButtonNumber8.EndEllipsis = false;
            roundButtonNumber8.ForeColor = Color.Black;
            roundButtonNumber8.HighlightOffset = -30;
            roundButtonNumber8.Name = "roundButtonNumber8";
            roundButtonNumber8.TopLeftRoundRatio = 0.4f;
            roundButtonNumber8.TopRightRoundRatio = 0.4f;
            roundButtonNumber8.UseVisualStyleBackColor = true;
            roundButtonNumber8.YOffset = 15;
            roundButtonNumber8.MouseDown += ButtonMouseDown;
            roundButtonNumber8.MouseMove += ButtonMouseMove;
            roundButtonNumber8.MouseUp += ButtonMouseUp;

            //テンキー ７
            roundButtonNumber7.BezelColor = Color.Black;
            roundButtonNumber7.BezelWidth = 1f;
            roundButtonNumber7.BodyColor = Color.LightBlue;
            roundButtonNumber7.BottomLeftRoundRatio = 0.4f;
            roundButtonNumber7.BottomRightRoundRatio = 0.4f;
            roundButtonNumber7.Cursor = Cursors.Hand;
            roundButtonNumber7.DownedOffset = -30;
            resources.ApplyResources(roundButtonNumber7, "roundButtonNumber7");
            roundButtonNumber7.EndEllipsis = false;
            roundButtonNumber7.ForeColor = Color.Black;
            roundButtonNumber7.HighlightOffset = -30;
            roundButtonNumber7.Name = "roundButtonNumber7";
            roundButtonNumber7.TopLeftRoundRatio = 0.4f;
            roundButtonNumber7.TopRightRoundRatio = 0.4f;
            roundButtonNumber7.UseVisualStyleBackColor = true;
            roundButtonNumber7.YOffset = 15;
            roundButtonNumber7.MouseDown += ButtonMouseDown;
            roundButtonNumber7.MouseMove += ButtonMouseMove;
            roundButtonNumber7.MouseUp += ButtonMouseUp;

            //出力3
            roundButtonOutput3.BezelColor = Color.Black;
            roundButtonOutput3.BezelWidth = 1f;
            roundButtonOutput3.BodyColor = Color.SlateBlue;
            roundButtonOutput3.BottomLeftRoundRatio = 0.25f;
            roundButtonOutput3.BottomRightRoundRatio = 0.25f;
            roundButtonOutput3.Cursor = Cursors.Hand;
            roundButtonOutput3.DownedOffset = -30;
            resources.ApplyResources(roundButtonOutput3, "roundButtonOutput3");
            roundButtonOutput3.EndEllipsis = false;
            roundButtonOutput3.ForeColor = Color.White;
            roundButtonOutput3.HighlightOffset = -30;
            roundButtonOutput3.Name = "roundButtonOutput3";
            roundButtonOutput3.TopLeftRoundRatio = 0.25f;
            roundButtonOutput3.TopRightRoundRatio = 0.25f;
            roundButtonOutput3.UseVisualStyleBackColor = true;
            roundButtonOutput3.YOffset = 0;
            roundButtonOutput3.MouseDown += ButtonMouseDown;
            roundButtonOutput3.MouseMove += ButtonMouseMove;
            roundButtonOutput3.MouseUp += ButtonMouseUp;

            //復帰
            roundButtonComeback.BezelColor = Color.Black;
            roundButtonComeback.BezelWidth = 1f;
            roundButtonComeback.BodyColor = Color.PaleTurquoise;
            roundButtonComeback.BottomLeftRoundRatio = 0.25f;
            roundButtonComeback.BottomRightRoundRatio = 0.25f;
            roundButtonComeback.Cursor = Cursors.Hand;
            roundButtonComeback.DownedOffset = -30;
            resources.ApplyResources(roundButtonComeback, "roundButtonComeback");
            roundButtonComeback.EndEllipsis = false;
            roundButtonComeback.ForeColor = Color.White;
            roundButtonComeback.HighlightOffset = -30;
            roundButtonComeback.Name = "roundButtonComeback";
            roundButtonComeback.TopLeftRoundRatio = 0.25f;
            roundButtonComeback.TopRightRoundRatio = 0.25f;
            roundButtonComeback.UseVisualStyleBackColor = true;
            roundButtonComeback.YOffset = 0;
            roundButtonComeback.MouseDown += ButtonMouseDown;
            roundButtonComeback.MouseMove += ButtonMouseMove;
            roundButtonComeback.MouseUp += ButtonMouseUp;

            //連続
            roundButtonConsecutive.BackColor = Color.Pink;
            roundButtonConsecutive.BezelColor = Color.Black;
            roundButtonConsecutive.BezelWidth = 1f;
            roundButtonConsecutive.BodyColor = Color.DarkCyan;
            roundButtonConsecutive.BottomLeftRoundRatio = 0.25f;
            roundButtonConsecutive.BottomRightRoundRatio = 0.25f;
            roundButtonConsecutive.Cursor = Cursors.Hand;
            roundButtonConsecutive.DownedOffset = -30;
            resources.ApplyResources(roundButtonConsecutive, "roundButtonConsecutive");
            roundButtonConsecutive.EndEllipsis = false;
            roundButtonConsecutive.ForeColor = Color.White;
            roundButtonConsecutive.HighlightOffset = -30;
            roundButtonConsecutive.Name = "roundButtonConsecutive";
            roundButtonConsecutive.TopLeftRoundRatio = 0.25f;
            roundButtonConsecutive.TopRightRoundRatio = 0.25f;
            roundButtonConsecutive.UseVisualStyleBackColor = false;
            roundButtonConsecutive.YOffset = 0;
            roundButtonConsecutive.MouseDown += ButtonMouseDown;
            roundButtonConsecutive.MouseMove += ButtonMouseMove;
            roundButtonConsecutive.MouseUp += ButtonMouseUp;

            //作業
            roundButtonWork.BackColor = Color.Pink;
            roundButtonWork.BezelColor = Color.Black;
            roundButtonWork.BezelWidth = 1f;
            roundButtonWork.BodyColor = Color.DarkCyan;
            roundButtonWork.BottomLeftRoundRatio = 0.25f;
            roundButtonWork.BottomRightRoundRatio = 0.25f;
            roundButtonWork.Cursor = Cursors.Hand;
            roundButtonWork.DownedOffset = -30;
            resources.ApplyResources(roundButtonWork, "roundButtonWork");
            roundButtonWork.EndEllipsis = false;
            roundButtonWork.ForeColor = Color.White;
            roundButtonWork.HighlightOffset = -30;
            roundButtonWork.Name = "roundButtonWork";
            roundButtonWork.TopLeftRoundRatio = 0.25f;
            roundButtonWork.TopRightRoundRatio = 0.25f;
            roundButtonWork.UseVisualStyleBackColor = false;
            roundButtonWork.YOffset = 0;
            roundButtonWork.MouseDown += ButtonMouseDown;
            roundButtonWork.MouseMove += ButtonMouseMove;
            roundButtonWork.MouseUp += ButtonMouseUp;

            //前進2
            roundButtonAdvance2.BackColor = Color.Pink;
            roundButtonAdvance2.BezelColor = Color.Black;
            roundButtonAdvance2.BezelWidth = 1f;
            roundButtonAdvance2.BodyColor = Color.PaleTurquoise;
            roundButtonAdvance2.BottomLeftRoundRatio = 0.25f;
            roundButtonAdvance2.BottomRightRoundRatio = 0.25f;
            roundButtonAdvance2.Cursor = Cursors.Hand;
            roundButtonAdvance2.DownedOffset = -30;
            resources.ApplyResources(roundButtonAdvance2, "roundButtonAdvance2");
            roundButtonAdvance2.EndEllipsis = false;
            roundButtonAdvance2.ForeColor = Color.White;
            roundButtonAdvance2.HighlightOffset = -30;
            roundButtonAdvance2.Name = "roundButtonAdvance2";
            roundButtonAdvance2.TopLeftRoundRatio = 0.25f;
            roundButtonAdvance2.TopRightRoundRatio = 0.25f;
            roundButtonAdvance2.UseVisualStyleBackColor = false;
            roundButtonAdvance2.YOffset = 0;
            roundButtonAdvance2.MouseDown += ButtonMouseDown;
            roundButtonAdvance2.MouseMove += ButtonMouseMove;
            roundButtonAdvance2.MouseUp += ButtonMouseUp;

            //後退
            roundButtonRetreat.BackColor = Color.Pink;
            roundButtonRetreat.BezelColor = Color.Black;
            roundButtonRetreat.BezelWidth = 1f;
            roundButtonRetreat.BodyColor = Color.PaleTurquoise;
            roundButtonRetreat.BottomLeftRoundRatio = 0.25f;
            roundButtonRetreat.BottomRightRoundRatio = 0.25f;
            roundButtonRetreat.Cursor = Cursors.Hand;
            roundButtonRetreat.DownedOffset = -30;
            resources.ApplyResources(roundButtonRetreat, "roundButtonRetreat");
            roundButtonRetreat.EndEllipsis = false;
            roundButtonRetreat.ForeColor = Color.White;
            roundButtonRetreat.HighlightOffset = -30;
            roundButtonRetreat.Name = "roundButtonRetreat";
            roundButtonRetreat.TopLeftRoundRatio = 0.25f;
            roundButtonRetreat.TopRightRoundRatio = 0.25f;
            roundButtonRetreat.UseVisualStyleBackColor = false;
            roundButtonRetreat.YOffset = 0;
            roundButtonRetreat.MouseDown += ButtonMouseDown;
            roundButtonRetreat.MouseMove += ButtonMouseMove;
            roundButtonRetreat.MouseUp += ButtonMouseUp;

            //記憶
            roundButtonMemory.BezelColor = Color.Black;
            roundButtonMemory.BezelWidth = 1f;
            roundButtonMemory.BodyColor = Color.LightBlue;
            roundButtonMemory.BottomLeftRoundRatio = 0.25f;
            roundButtonMemory.BottomRightRoundRatio = 0.25f;
            roundButtonMemory.Cursor = Cursors.Hand;
            roundButtonMemory.DownedOffset = -30;
            resources.ApplyResources(roundButtonMemory, "roundButtonMemory");
            roundButtonMemory.EndEllipsis = false;
            roundButtonMemory.ForeColor = Color.Black;
            roundButtonMemory.HighlightOffset = -30;
            roundButtonMemory.Name = "roundButtonMemory";
            roundButtonMemory.TopLeftRoundRatio = 0.25f;
            roundButtonMemory.TopRightRoundRatio = 0.25f;
            roundButtonMemory.UseVisualStyleBackColor = true;
            roundButtonMemory.YOffset = 0;
            roundButtonMemory.MouseDown += ButtonMouseDown;
            roundButtonMemory.MouseMove += ButtonMouseMove;
            roundButtonMemory.MouseUp += ButtonMouseUp;

            //教示点移動
            roundButtonIndicationPointMovement.BezelColor = Color.Black;
            roundButtonIndicationPointMovement.BezelWidth = 1f;
            roundButtonIndicationPointMovement.BodyColor = Color.DarkCyan;
            roundButtonIndicationPointMovement.BottomLeftRoundRatio = 0.25f;
            roundButtonIndicationPointMovement.BottomRightRoundRatio = 0.25f;
            roundButtonIndicationPointMovement.Cursor = Cursors.Hand;
            roundButtonIndicationPointMovement.DownedOffset = -30;
            resources.ApplyResources(roundButtonIndicationPointMovement, "roundButtonIndicationPointMovement");
            roundButtonIndicationPointMovement.EndEllipsis = false;
            roundButtonIndicationPointMovement.ForeColor = Color.White;
            roundButtonIndicationPointMovement.HighlightOffset = -30;
            roundButtonIndicationPointMovement.Name = "roundButtonIndicationPointMovement";
            roundButtonIndicationPointMovement.TopLeftRoundRatio = 0.25f;
            roundButtonIndicationPointMovement.TopRightRoundRatio = 0.25f;
            roundButtonIndicationPointMovement.UseVisualStyleBackColor = true;
            roundButtonIndicationPointMovement.YOffset = 0;
            roundButtonIndicationPointMovement.MouseDown += ButtonMouseDown;
            roundButtonIndicationPointMovement.MouseMove += ButtonMouseMove;
            roundButtonIndicationPointMovement.MouseUp += ButtonMouseUp;

            //干渉解除
            roundButtonInterferenceRelease.BezelColor = Color.Black;
            roundButtonInterferenceRelease.BezelWidth = 1f;
            roundButtonInterferenceRelease.BodyColor = Color.DarkCyan;
            roundButtonInterferenceRelease.BottomLeftRoundRatio = 0.25f;
            roundButtonInterferenceRelease.BottomRightRoundRatio = 0.25f;
            roundButtonInterferenceRelease.Cursor = Cursors.Hand;
            roundButtonInterferenceRelease.DownedOffset = -30;
            resources.ApplyResources(roundButtonInterferenceRelease, "roundButtonInterferenceRelease");
            roundButtonInterferenceRelease.EndEllipsis = false;
            roundButtonInterferenceRelease.ForeColor = Color.White;
            roundButtonInterferenceRelease.HighlightOffset = -30;
            roundButtonInterferenceRelease.Name = "roundButtonInterferenceRelease";
            roundButtonInterferenceRelease.TopLeftRoundRatio = 0.25f;
            roundButtonInterferenceRelease.TopRightRoundRatio = 0.25f;
            roundButtonInterferenceRelease.UseVisualStyleBackColor = true;
            roundButtonInterferenceRelease.YOffset = 0;
            roundButtonInterferenceRelease.MouseDown += ButtonMouseDown;
            roundButtonInterferenceRelease.MouseMove += ButtonMouseMove;
            roundButtonInterferenceRelease.MouseUp += ButtonMouseUp;

            //ワイヤー2
            roundButtonWire2.BackColor = SystemColors.ControlDark;
            roundButtonWire2.BezelColor = Color.Black;
            roundButtonWire2.BezelWidth = 1f;
            roundButtonWire2.BodyColor = Color.SlateBlue;
            roundButtonWire2.BottomLeftRoundRatio = 0.25f;
            roundButtonWire2.BottomRightRoundRatio = 0.25f;
            roundButtonWire2.Cursor = Cursors.Hand;
            roundButtonWire2.DownedOffset = -30;
            resources.ApplyResources(roundButtonWire2, "roundButtonWire2");
            roundButtonWire2.EndEllipsis = false;
            roundButtonWire2.ForeColor = Color.White;
            roundButtonWire2.HighlightOffset = -30;
            roundButtonWire2.Image = Properties.Resources.wireRight;
            roundButtonWire2.Name = "roundButtonWire2";
            roundButtonWire2.TopLeftRoundRatio = 0.25f;
            roundButtonWire2.TopRightRoundRatio = 0.25f;
            roundButtonWire2.UseVisualStyleBackColor = false;
            roundButtonWire2.YOffset = 0;
            roundButtonWire2.MouseDown += ButtonMouseDown;
            roundButtonWire2.MouseMove += ButtonMouseMove;
            roundButtonWire2.MouseUp += ButtonMouseUp;

            //ワイヤー1
            roundButtonWire1.BackColor = SystemColors.ControlDark;
            roundButtonWire1.BezelColor = Color.Black;
            roundButtonWire1.BezelWidth = 1f;
            roundButtonWire1.BodyColor = Color.SlateBlue;
            roundButtonWire1.BottomLeftRoundRatio = 0.25f;
            roundButtonWire1.BottomRightRoundRatio = 0.25f;
            roundButtonWire1.Cursor = Cursors.Hand;
            roundButtonWire1.DownedOffset = -30;
            resources.ApplyResources(roundButtonWire1, "roundButtonWire1");
            roundButtonWire1.EndEllipsis = false;
            roundButtonWire1.ForeColor = Color.White;
            roundButtonWire1.HighlightOffset = -30;
            roundButtonWire1.Image = Properties.Resources.wireleft;
            roundButtonWire1.Name = "roundButtonWire1";
            roundButtonWire1.TopLeftRoundRatio = 0.25f;
            roundButtonWire1.TopRightRoundRatio = 0.25f;
            roundButtonWire1.UseVisualStyleBackColor = false;
            roundButtonWire1.YOffset = 0;
            roundButtonWire1.MouseDown += ButtonMouseDown;
            roundButtonWire1.MouseMove += ButtonMouseMove;
            roundButtonWire1.MouseUp += ButtonMouseUp;

            //検索
            roundButtonSearch.BackColor = SystemColors.ControlDark;
            roundButtonSearch.BezelColor = Color.Black;
            roundButtonSearch.BezelWidth = 1f;
            roundButtonSearch.BodyColor = SystemColors.Control;
            roundButtonSearch.BottomLeftRoundRatio = 0.25f;
            roundButtonSearch.BottomRightRoundRatio = 0.25f;
            roundButtonSearch.Cursor = Cursors.Hand;
            roundButtonSearch.DownedOffset = -30;
            resources.ApplyResources(roundButtonSearch, "roundButtonSearch");
            roundButtonSearch.EndEllipsis = false;
            roundButtonSearch.ForeColor = Color.Black;
            roundButtonSearch.HighlightOffset = -30;
            roundButtonSearch.Name = "roundButtonSearch";
            roundButtonSearch.TopLeftRoundRatio = 0.25f;
            roundButtonSearch.TopRightRoundRatio = 0.25f;
            roundButtonSearch.UseVisualStyleBackColor = false;
            roundButtonSearch.YOffset = 0;
            roundButtonSearch.MouseDown += ButtonMouseDown;
            roundButtonSearch.MouseMove += ButtonMouseMove;
            roundButtonSearch.MouseUp += ButtonMouseUp;

            //削除
            roundButtonElimination.BackColor = SystemColors.ControlDark;
            roundButtonElimination.BezelColor = Color.Black;
            roundButtonElimination.BezelWidth = 1f;
            roundButtonElimination.BodyColor = SystemColors.Control;
            roundButtonElimination.BottomLeftRoundRatio = 0.25f;
            roundButtonElimination.BottomRightRoundRatio = 0.25f;
            roundButtonElimination.Cursor = Cursors.Hand;
            roundButtonElimination.DownedOffset = -30;
            resources.ApplyResources(roundButtonElimination, "roundButtonElimination");
            roundButtonElimination.EndEllipsis = false;
            roundButtonElimination.ForeColor = Color.Black;
            roundButtonElimination.HighlightOffset = -30;
            roundButtonElimination.Name = "roundButtonElimination";
            roundButtonElimination.TopLeftRoundRatio = 0.25f;
            roundButtonElimination.TopRightRoundRatio = 0.25f;
            roundButtonElimination.UseVisualStyleBackColor = false;
            roundButtonElimination.YOffset = 0;
            roundButtonElimination.MouseDown += ButtonMouseDown;
            roundButtonElimination.MouseMove += ButtonMouseMove;
            roundButtonElimination.MouseUp += ButtonMouseUp;

            //修正
            roundButtonAmendment.BackColor = SystemColors.ControlDark;
            roundButtonAmendment.BezelColor = Color.Black;
            roundButtonAmendment.BezelWidth = 1f;
            roundButtonAmendment.BodyColor = SystemColors.Control;
            roundButtonAmendment.BottomLeftRoundRatio = 0.25f;
            roundButtonAmendment.BottomRightRoundRatio = 0.25f;
            roundButtonAmendment.Cursor = Cursors.Hand;
            roundButtonAmendment.DownedOffset = -30;
            resources.ApplyResources(roundButtonAmendment, "roundButtonAmendment");
            roundButtonAmendment.EndEllipsis = false;
            roundButtonAmendment.ForeColor = Color.Black;
            roundButtonAmendment.HighlightOffset = -30;
            roundButtonAmendment.Name = "roundButtonAmendment";
            roundButtonAmendment.TopLeftRoundRatio = 0.25f;
            roundButtonAmendment.TopRightRoundRatio = 0.25f;
            roundButtonAmendment.UseVisualStyleBackColor = false;
            roundButtonAmendment.YOffset = 0;
            roundButtonAmendment.MouseDown += ButtonMouseDown;
            roundButtonAmendment.MouseMove += ButtonMouseMove;
            roundButtonAmendment.MouseUp += ButtonMouseUp;

            //追加
            roundButtonAdd.BackColor = SystemColors.ControlDark;
            roundButtonAdd.BezelColor = Color.Black;
            roundButtonAdd.BezelWidth = 1f;
            roundButtonAdd.BodyColor = SystemColors.Control;
            roundButtonAdd.BottomLeftRoundRatio = 0.25f;
            roundButtonAdd.BottomRightRoundRatio = 0.25f;
            roundButtonAdd.Cursor = Cursors.Hand;
            roundButtonAdd.DownedOffset = -30;
            resources.ApplyResources(roundButtonAdd, "roundButtonAdd");
            roundButtonAdd.EndEllipsis = false;
            roundButtonAdd.ForeColor = Color.Black;
            roundButtonAdd.HighlightOffset = -30;
            roundButtonAdd.Name = "roundButtonAdd";
            roundButtonAdd.TopLeftRoundRatio = 0.25f;
            roundButtonAdd.TopRightRoundRatio = 0.25f;
            roundButtonAdd.UseVisualStyleBackColor = false;
            roundButtonAdd.YOffset = 0;
            roundButtonAdd.MouseDown += ButtonMouseDown;
            roundButtonAdd.MouseMove += ButtonMouseMove;
            roundButtonAdd.MouseUp += ButtonMouseUp;

            //動作
            roundButtonAction.BezelColor = Color.Black;
            roundButtonAction.BezelWidth = 1f;
            roundButtonAction.BodyColor = Color.DarkCyan;
            roundButtonAction.BottomLeftRoundRatio = 1f;
            roundButtonAction.BottomRightRoundRatio = 1f;
            roundButtonAction.Cursor = Cursors.Hand;
            roundButtonAction.DownedOffset = -30;
            resources.ApplyResources(roundButtonAction, "roundButtonAction");
            roundButtonAction.EndEllipsis = false;
            roundButtonAction.ForeColor = Color.White;
            roundButtonAction.HighlightOffset = -30;
            roundButtonAction.Name = "roundButtonAction";
            roundButtonAction.TopLeftRoundRatio = 1f;
            roundButtonAction.TopRightRoundRatio = 1f;
            roundButtonAction.UseVisualStyleBackColor = true;
            roundButtonAction.YOffset = 0;
            roundButtonAction.MouseDown += ButtonMouseDown;
            roundButtonAction.MouseMove += ButtonMouseMove;
            roundButtonAction.MouseUp += ButtonMouseUp;

            //軸
            roundButtonAxis.BezelColor = Color.Black;
            roundButtonAxis.BezelWidth = 1f;
            roundButtonAxis.BodyColor = Color.DarkCyan;
            roundButtonAxis.BottomLeftRoundRatio = 1f;
            roundButtonAxis.BottomRightRoundRatio = 1f;
            roundButtonAxis.Cursor = Cursors.Hand;
            roundButtonAxis.DownedOffset = -30;
            resources.ApplyResources(roundButtonAxis, "roundButtonAxis");
            roundButtonAxis.EndEllipsis = false;
            roundButtonAxis.ForeColor = Color.White;
            roundButtonAxis.HighlightOffset = -30;
            roundButtonAxis.Name = "roundButtonAxis";
            roundButtonAxis.TopLeftRoundRatio = 1f;
            roundButtonAxis.TopRightRoundRatio = 1f;
            roundButtonAxis.UseVisualStyleBackColor = true;
            roundButtonAxis.YOffset = 0;
            roundButtonAxis.MouseDown += ButtonMouseDown;
            roundButtonAxis.MouseMove += ButtonMouseMove;
            roundButtonAxis.MouseUp += ButtonMouseUp;

            //ツール2
            roundButtonTool2.BezelColor = Color.Black;
            roundButtonTool2.BezelWidth = 1f;
            roundButtonTool2.BodyColor = Color.PaleTurquoise;
            roundButtonTool2.BottomLeftRoundRatio = 1f;
            roundButtonTool2.BottomRightRoundRatio = 1f;
            roundButtonTool2.Cursor = Cursors.Hand;
            roundButtonTool2.DownedOffset = -30;
            resources.ApplyResources(roundButtonTool2, "roundButtonTool2");
            roundButtonTool2.EndEllipsis = false;
            roundButtonTool2.ForeColor = Color.White;
            roundButtonTool2.HighlightOffset = -30;
            roundButtonTool2.Image = Properties.Resources.toolImageRight;
            roundButtonTool2.Name = "roundButtonTool2";
            roundButtonTool2.TopLeftRoundRatio = 1f;
            roundButtonTool2.TopRightRoundRatio = 1f;
            roundButtonTool2.UseVisualStyleBackColor = true;
            roundButtonTool2.YOffset = 0;
            roundButtonTool2.MouseDown += ButtonMouseDown;
            roundButtonTool2.MouseMove += ButtonMouseMove;
            roundButtonTool2.MouseUp += ButtonMouseUp;

            //ツール1
            roundButtonTool1.BezelColor = Color.Black;
            roundButtonTool1.BezelWidth = 1f;
            roundButtonTool1.BodyColor = Color.PaleTurquoise;
            roundButtonTool1.BottomLeftRoundRatio = 1f;
            roundButtonTool1.BottomRightRoundRatio = 1f;
            roundButtonTool1.Cursor = Cursors.Hand;
            roundButtonTool1.DownedOffset = -30;
            resources.ApplyResources(roundButtonTool1, "roundButtonTool1");
            roundButtonTool1.EndEllipsis = false;
            roundButtonTool1.ForeColor = Color.White;
            roundButtonTool1.HighlightOffset = -30;
            roundButtonTool1.Image = Properties.Resources.toolImageleft;
            roundButtonTool1.Name = "roundButtonTool1";
            roundButtonTool1.TopLeftRoundRatio = 1f;
            roundButtonTool1.TopRightRoundRatio = 1f;
            roundButtonTool1.UseVisualStyleBackColor = true;
            roundButtonTool1.YOffset = 0;
            roundButtonTool1.MouseDown += ButtonMouseDown;
            roundButtonTool1.MouseMove += ButtonMouseMove;
            roundButtonTool1.MouseUp += ButtonMouseUp;

            //低速
            roundButtonLowSpeed.BezelColor = Color.Black;
            roundButtonLowSpeed.BezelWidth = 1f;
            roundButtonLowSpeed.BodyColor = Color.DarkCyan;
            roundButtonLowSpeed.BottomLeftRoundRatio = 0.9f;
            roundButtonLowSpeed.BottomRightRoundRatio = 0.9f;
            roundButtonLowSpeed.Cursor = Cursors.Hand;
            roundButtonLowSpeed.DownedOffset = -30;
            resources.ApplyResources(roundButtonLowSpeed, "roundButtonLowSpeed");
            roundButtonLowSpeed.EndEllipsis = false;
            roundButtonLowSpeed.ForeColor = Color.White;
            roundButtonLowSpeed.HighlightOffset = -30;
            roundButtonLowSpeed.Name = "roundButtonLowSpeed";
            roundButtonLowSpeed.TopLeftRoundRatio = 0.25f;
            roundButtonLowSpeed.TopRightRoundRatio = 0.25f;
            roundButtonLowSpeed.UseVisualStyleBackColor = true;
            roundButtonLowSpeed.YOffset = 0;
            roundButtonLowSpeed.MouseDown += ButtonMouseDown;
            roundButtonLowSpeed.MouseMove += ButtonMouseMove;
            roundButtonLowSpeed.MouseUp += ButtonMouseUp;

            //高速
            roundButtonHighSpeed.BezelColor = Color.Black;
            roundButtonHighSpeed.BezelWidth = 1f;
            roundButtonHighSpeed.BodyColor = Color.DarkCyan;
            roundButtonHighSpeed.BottomLeftRoundRatio = 0.25f;
            roundButtonHighSpeed.BottomRightRoundRatio = 0.25f;
            roundButtonHighSpeed.Cursor = Cursors.Hand;
            roundButtonHighSpeed.DownedOffset = -30;
            resources.ApplyResources(roundButtonHighSpeed, "roundButtonHighSpeed");
            roundButtonHighSpeed.EndEllipsis = false;
            roundButtonHighSpeed.ForeColor = Color.White;
            roundButtonHighSpeed.HighlightOffset = -30;
            roundButtonHighSpeed.Name = "roundButtonHighSpeed";
            roundButtonHighSpeed.TopLeftRoundRatio = 0.9f;
            roundButtonHighSpeed.TopRightRoundRatio = 0.9f;
            roundButtonHighSpeed.UseVisualStyleBackColor = true;
            roundButtonHighSpeed.YOffset = 0;
            roundButtonHighSpeed.MouseDown += ButtonMouseDown;
            roundButtonHighSpeed.MouseMove += ButtonMouseMove;
            roundButtonHighSpeed.MouseUp += ButtonMouseUp;

            //非常停止解除
            roundButtonEmergencyStopRelease.BezelColor = Color.Black;
            roundButtonEmergencyStopRelease.BezelWidth = 1f;
            roundButtonEmergencyStopRelease.BodyColor = Color.DarkCyan;
            roundButtonEmergencyStopRelease.BottomLeftRoundRatio = 0.9f;
            roundButtonEmergencyStopRelease.BottomRightRoundRatio = 0.9f;
            roundButtonEmergencyStopRelease.Cursor = Cursors.Hand;
            roundButtonEmergencyStopRelease.DownedOffset = -30;
            resources.ApplyResources(roundButtonEmergencyStopRelease, "roundButtonEmergencyStopRelease");
            roundButtonEmergencyStopRelease.EndEllipsis = false;
            roundButtonEmergencyStopRelease.ForeColor = Color.White;
            roundButtonEmergencyStopRelease.HighlightOffset = -30;
            roundButtonEmergencyStopRelease.Name = "roundButtonEmergencyStopRelease";
            roundButtonEmergencyStopRelease.TopLeftRoundRatio = 0.9f;
            roundButtonEmergencyStopRelease.TopRightRoundRatio = 0.9f;
            roundButtonEmergencyStopRelease.UseVisualStyleBackColor = true;
            roundButtonEmergencyStopRelease.YOffset = 0;
            roundButtonEmergencyStopRelease.MouseDown += ButtonMouseDown;
            roundButtonEmergencyStopRelease.MouseMove += ButtonMouseMove;
            roundButtonEmergencyStopRelease.MouseUp += ButtonMouseUp;

            //サーボオン
            roundButtonServoOn.BezelColor = Color.Black;
            roundButtonServoOn.BezelWidth = 1f;
            roundButtonServoOn.BodyColor = Color.Silver;
            roundButtonServoOn.BottomLeftRoundRatio = 1f;
            roundButtonServoOn.BottomRightRoundRatio = 1f;
            roundButtonServoOn.DownedOffset = -30;
            resources.ApplyResources(roundButtonServoOn, "roundButtonServoOn");
            roundButtonServoOn.EndEllipsis = false;
            roundButtonServoOn.ForeColor = Color.Black;
            roundButtonServoOn.HighlightOffset = -30;
            roundButtonServoOn.Name = "roundButtonServoOn";
            roundButtonServoOn.TopLeftRoundRatio = 1f;
            roundButtonServoOn.TopRightRoundRatio = 1f;
            roundButtonServoOn.UseVisualStyleBackColor = true;
            roundButtonServoOn.YOffset = 0;

            //操作12
            roundButtonOperation12.BackColor = SystemColors.Control;
            roundButtonOperation12.BezelColor = Color.Black;
            roundButtonOperation12.BezelWidth = 1f;
            roundButtonOperation12.BodyColor = Color.PaleTurquoise;
            roundButtonOperation12.BottomLeftRoundRatio = 0.25f;
            roundButtonOperation12.BottomRightRoundRatio = 1f;
            roundButtonOperation12.Cursor = Cursors.Hand;
            roundButtonOperation12.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation12, "roundButtonOperation12");
            roundButtonOperation12.EndEllipsis = false;
            roundButtonOperation12.ForeColor = Color.White;
            roundButtonOperation12.HighlightOffset = -30;
            roundButtonOperation12.Name = "roundButtonOperation12";
            roundButtonOperation12.TopLeftRoundRatio = 0.25f;
            roundButtonOperation12.TopRightRoundRatio = 1f;
            roundButtonOperation12.UseVisualStyleBackColor = false;
            roundButtonOperation12.YOffset = 0;
            roundButtonOperation12.MouseDown += ButtonMouseDown;
            roundButtonOperation12.MouseMove += ButtonMouseMove;
            roundButtonOperation12.MouseUp += ButtonMouseUp;

            //操作10
            roundButtonOperation10.BezelColor = Color.Black;
            roundButtonOperation10.BezelWidth = 1f;
            roundButtonOperation10.BodyColor = Color.PaleTurquoise;
            roundButtonOperation10.BottomLeftRoundRatio = 0.25f;
            roundButtonOperation10.BottomRightRoundRatio = 1f;
            roundButtonOperation10.Cursor = Cursors.Hand;
            roundButtonOperation10.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation10, "roundButtonOperation10");
            roundButtonOperation10.EndEllipsis = false;
            roundButtonOperation10.ForeColor = Color.White;
            roundButtonOperation10.HighlightOffset = -30;
            roundButtonOperation10.Name = "roundButtonOperation10";
            roundButtonOperation10.TopLeftRoundRatio = 0.25f;
            roundButtonOperation10.TopRightRoundRatio = 1f;
            roundButtonOperation10.UseVisualStyleBackColor = true;
            roundButtonOperation10.YOffset = 0;
            roundButtonOperation10.MouseDown += ButtonMouseDown;
            roundButtonOperation10.MouseMove += ButtonMouseMove;
            roundButtonOperation10.MouseUp += ButtonMouseUp;

            //操作8
            roundButtonOperation8.BackColor = SystemColors.Control;
            roundButtonOperation8.BezelColor = Color.Black;
            roundButtonOperation8.BezelWidth = 1f;
            roundButtonOperation8.BodyColor = Color.PaleTurquoise;
            roundButtonOperation8.BottomLeftRoundRatio = 0.25f;
            roundButtonOperation8.BottomRightRoundRatio = 1f;
            roundButtonOperation8.Cursor = Cursors.Hand;
            roundButtonOperation8.DownedOffset = -30;
            roundButtonOperation8.EndEllipsis = false;
            resources.ApplyResources(roundButtonOperation8, "roundButtonOperation8");
            roundButtonOperation8.ForeColor = Color.White;
            roundButtonOperation8.HighlightOffset = -30;
            roundButtonOperation8.Name = "roundButtonOperation8";
            roundButtonOperation8.TopLeftRoundRatio = 0.25f;
            roundButtonOperation8.TopRightRoundRatio = 1f;
            roundButtonOperation8.UseVisualStyleBackColor = false;
            roundButtonOperation8.YOffset = 0;
            roundButtonOperation8.MouseDown += ButtonMouseDown;
            roundButtonOperation8.MouseMove += ButtonMouseMove;
            roundButtonOperation8.MouseUp += ButtonMouseUp;

            //操作6
            roundButtonOperation6.BezelColor = Color.Black;
            roundButtonOperation6.BezelWidth = 1f;
            roundButtonOperation6.BodyColor = Color.PaleTurquoise;
            roundButtonOperation6.BottomLeftRoundRatio = 0.25f;
            roundButtonOperation6.BottomRightRoundRatio = 1f;
            roundButtonOperation6.Cursor = Cursors.Hand;
            roundButtonOperation6.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation6, "roundButtonOperation6");
            roundButtonOperation6.EndEllipsis = false;
            roundButtonOperation6.ForeColor = Color.White;
            roundButtonOperation6.HighlightOffset = -30;
            roundButtonOperation6.Name = "roundButtonOperation6";
            roundButtonOperation6.TopLeftRoundRatio = 0.25f;
            roundButtonOperation6.TopRightRoundRatio = 1f;
            roundButtonOperation6.UseVisualStyleBackColor = true;
            roundButtonOperation6.YOffset = 0;
            roundButtonOperation6.MouseDown += ButtonMouseDown;
            roundButtonOperation6.MouseMove += ButtonMouseMove;
            roundButtonOperation6.MouseUp += ButtonMouseUp;

            //操作4
            roundButtonOperation4.BezelColor = Color.Black;
            roundButtonOperation4.BezelWidth = 1f;
            roundButtonOperation4.BodyColor = Color.PaleTurquoise;
            roundButtonOperation4.BottomLeftRoundRatio = 0.25f;
            roundButtonOperation4.BottomRightRoundRatio = 1f;
            roundButtonOperation4.Cursor = Cursors.Hand;
            roundButtonOperation4.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation4, "roundButtonOperation4");
            roundButtonOperation4.EndEllipsis = false;
            roundButtonOperation4.ForeColor = Color.White;
            roundButtonOperation4.HighlightOffset = -30;
            roundButtonOperation4.Name = "roundButtonOperation4";
            roundButtonOperation4.TopLeftRoundRatio = 0.25f;
            roundButtonOperation4.TopRightRoundRatio = 1f;
            roundButtonOperation4.UseVisualStyleBackColor = true;
            roundButtonOperation4.YOffset = 0;
            roundButtonOperation4.MouseDown += ButtonMouseDown;
            roundButtonOperation4.MouseMove += ButtonMouseMove;
            roundButtonOperation4.MouseUp += ButtonMouseUp;

            //操作2
            roundButtonOperation2.BezelColor = Color.Black;
            roundButtonOperation2.BezelWidth = 1f;
            roundButtonOperation2.BodyColor = Color.PaleTurquoise;
            roundButtonOperation2.BottomLeftRoundRatio = 0.25f;
            roundButtonOperation2.BottomRightRoundRatio = 1f;
            roundButtonOperation2.Cursor = Cursors.Hand;
            roundButtonOperation2.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation2, "roundButtonOperation2");
            roundButtonOperation2.EndEllipsis = false;
            roundButtonOperation2.ForeColor = Color.White;
            roundButtonOperation2.HighlightOffset = -30;
            roundButtonOperation2.Name = "roundButtonOperation2";
            roundButtonOperation2.TopLeftRoundRatio = 0.25f;
            roundButtonOperation2.TopRightRoundRatio = 1f;
            roundButtonOperation2.UseVisualStyleBackColor = true;
            roundButtonOperation2.YOffset = 0;
            roundButtonOperation2.MouseDown += ButtonMouseDown;
            roundButtonOperation2.MouseMove += ButtonMouseMove;
            roundButtonOperation2.MouseUp += ButtonMouseUp;

            //操作11
            roundButtonOperation11.BezelColor = Color.Black;
            roundButtonOperation11.BezelWidth = 1f;
            roundButtonOperation11.BodyColor = Color.PaleTurquoise;
            roundButtonOperation11.BottomLeftRoundRatio = 1f;
            roundButtonOperation11.BottomRightRoundRatio = 0.25f;
            roundButtonOperation11.Cursor = Cursors.Hand;
            roundButtonOperation11.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation11, "roundButtonOperation11");
            roundButtonOperation11.EndEllipsis = false;
            roundButtonOperation11.ForeColor = Color.White;
            roundButtonOperation11.HighlightOffset = -30;
            roundButtonOperation11.Name = "roundButtonOperation11";
            roundButtonOperation11.TopLeftRoundRatio = 1f;
            roundButtonOperation11.TopRightRoundRatio = 0.25f;
            roundButtonOperation11.UseVisualStyleBackColor = true;
            roundButtonOperation11.YOffset = 0;
            roundButtonOperation11.MouseDown += ButtonMouseDown;
            roundButtonOperation11.MouseMove += ButtonMouseMove;
            roundButtonOperation11.MouseUp += ButtonMouseUp;

            //操作9
            roundButtonOperation9.BezelColor = Color.Black;
            roundButtonOperation9.BezelWidth = 1f;
            roundButtonOperation9.BodyColor = Color.PaleTurquoise;
            roundButtonOperation9.BottomLeftRoundRatio = 1f;
            roundButtonOperation9.BottomRightRoundRatio = 0.25f;
            roundButtonOperation9.Cursor = Cursors.Hand;
            roundButtonOperation9.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation9, "roundButtonOperation9");
            roundButtonOperation9.EndEllipsis = false;
            roundButtonOperation9.ForeColor = Color.White;
            roundButtonOperation9.HighlightOffset = -30;
            roundButtonOperation9.Name = "roundButtonOperation9";
            roundButtonOperation9.TopLeftRoundRatio = 1f;
            roundButtonOperation9.TopRightRoundRatio = 0.25f;
            roundButtonOperation9.UseVisualStyleBackColor = true;
            roundButtonOperation9.YOffset = 0;
            roundButtonOperation9.MouseDown += ButtonMouseDown;
            roundButtonOperation9.MouseMove += ButtonMouseMove;
            roundButtonOperation9.MouseUp += ButtonMouseUp;

            //操作7
            roundButtonOperation7.BezelColor = Color.Black;
            roundButtonOperation7.BezelWidth = 1f;
            roundButtonOperation7.BodyColor = Color.PaleTurquoise;
            roundButtonOperation7.BottomLeftRoundRatio = 1f;
            roundButtonOperation7.BottomRightRoundRatio = 0.25f;
            roundButtonOperation7.Cursor = Cursors.Hand;
            roundButtonOperation7.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation7, "roundButtonOperation7");
            roundButtonOperation7.EndEllipsis = false;
            roundButtonOperation7.ForeColor = Color.White;
            roundButtonOperation7.HighlightOffset = -30;
            roundButtonOperation7.Name = "roundButtonOperation7";
            roundButtonOperation7.TopLeftRoundRatio = 1f;
            roundButtonOperation7.TopRightRoundRatio = 0.25f;
            roundButtonOperation7.UseVisualStyleBackColor = true;
            roundButtonOperation7.YOffset = 0;
            roundButtonOperation7.MouseDown += ButtonMouseDown;
            roundButtonOperation7.MouseMove += ButtonMouseMove;
            roundButtonOperation7.MouseUp += ButtonMouseUp;

            //操作5
            roundButtonOperation5.BezelColor = Color.Black;
            roundButtonOperation5.BezelWidth = 1f;
            roundButtonOperation5.BodyColor = Color.PaleTurquoise;
            roundButtonOperation5.BottomLeftRoundRatio = 1f;
            roundButtonOperation5.BottomRightRoundRatio = 0.25f;
            roundButtonOperation5.Cursor = Cursors.Hand;
            roundButtonOperation5.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation5, "roundButtonOperation5");
            roundButtonOperation5.EndEllipsis = false;
            roundButtonOperation5.ForeColor = Color.White;
            roundButtonOperation5.HighlightOffset = -30;
            roundButtonOperation5.Name = "roundButtonOperation5";
            roundButtonOperation5.TopLeftRoundRatio = 1f;
            roundButtonOperation5.TopRightRoundRatio = 0.25f;
            roundButtonOperation5.UseVisualStyleBackColor = true;
            roundButtonOperation5.YOffset = 0;
            roundButtonOperation5.MouseDown += ButtonMouseDown;
            roundButtonOperation5.MouseMove += ButtonMouseMove;
            roundButtonOperation5.MouseUp += ButtonMouseUp;

            //操作3
            roundButtonOperation3.BezelColor = Color.Black;
            roundButtonOperation3.BezelWidth = 1f;
            roundButtonOperation3.BodyColor = Color.PaleTurquoise;
            roundButtonOperation3.BottomLeftRoundRatio = 1f;
            roundButtonOperation3.BottomRightRoundRatio = 0.25f;
            roundButtonOperation3.Cursor = Cursors.Hand;
            roundButtonOperation3.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation3, "roundButtonOperation3");
            roundButtonOperation3.EndEllipsis = false;
            roundButtonOperation3.ForeColor = Color.White;
            roundButtonOperation3.HighlightOffset = -30;
            roundButtonOperation3.Name = "roundButtonOperation3";
            roundButtonOperation3.TopLeftRoundRatio = 1f;
            roundButtonOperation3.TopRightRoundRatio = 0.25f;
            roundButtonOperation3.UseVisualStyleBackColor = true;
            roundButtonOperation3.YOffset = 0;
            roundButtonOperation3.MouseDown += ButtonMouseDown;
            roundButtonOperation3.MouseMove += ButtonMouseMove;
            roundButtonOperation3.MouseUp += ButtonMouseUp;

            //操作1
            roundButtonOperation1.BezelColor = Color.Black;
            roundButtonOperation1.BezelWidth = 1f;
            roundButtonOperation1.BodyColor = Color.PaleTurquoise;
            roundButtonOperation1.BottomLeftRoundRatio = 1f;
            roundButtonOperation1.BottomRightRoundRatio = 0.25f;
            roundButtonOperation1.Cursor = Cursors.Hand;
            roundButtonOperation1.DownedOffset = -30;
            resources.ApplyResources(roundButtonOperation1, "roundButtonOperation1");
            roundButtonOperation1.EndEllipsis = false;
            roundButtonOperation1.ForeColor = Color.White;
            roundButtonOperation1.HighlightOffset = -30;
            roundButtonOperation1.Name = "roundButtonOperation1";
            roundButtonOperation1.TopLeftRoundRatio = 1f;
            roundButtonOperation1.TopRightRoundRatio = 0.25f;
            roundButtonOperation1.UseVisualStyleBackColor = true;
            roundButtonOperation1.YOffset = 0;
            roundButtonOperation1.MouseDown += ButtonMouseDown;
            roundButtonOperation1.MouseMove += ButtonMouseMove;
            roundButtonOperation1.MouseUp += ButtonMouseUp;

            //下
            triangleButtonUnder.BackColor = Color.Transparent;
            triangleButtonUnder.BodyColor = Color.Gray;
            triangleButtonUnder.Cursor = Cursors.Hand;
            triangleButtonUnder.DownedOffset = -30;
            resources.ApplyResources(triangleButtonUnder, "triangleButtonUnder");
            triangleButtonUnder.EndEllipsis = false;
            triangleButtonUnder.HighlightOffset = -30;
            triangleButtonUnder.Name = "triangleButtonUnder";
            triangleButtonUnder.Pad = 1;
            triangleButtonUnder.TriangleDirection = TriangleButton.Direction.under;
            triangleButtonUnder.UseVisualStyleBackColor = false;
            triangleButtonUnder.MouseDown += ButtonMouseDown;
            triangleButtonUnder.MouseMove += ButtonMouseMove;
            triangleButtonUnder.MouseUp += ButtonMouseUp;

            //右
            triangleButtonRight.BackColor = Color.Transparent;
            triangleButtonRight.BodyColor = Color.Gray;
            triangleButtonRight.Cursor = Cursors.Hand;
            triangleButtonRight.DownedOffset = -30;
            resources.ApplyResources(triangleButtonRight, "triangleButtonRight");
            triangleButtonRight.EndEllipsis = false;
            triangleButtonRight.HighlightOffset = -30;
            triangleButtonRight.Name = "triangleButtonRight";
            triangleButtonRight.Pad = 1;
            triangleButtonRight.TriangleDirection = TriangleButton.Direction.right;
            triangleButtonRight.UseVisualStyleBackColor = false;
            triangleButtonRight.MouseDown += ButtonMouseDown;
            triangleButtonRight.MouseMove += ButtonMouseMove;
            triangleButtonRight.MouseUp += ButtonMouseUp;

            //上
            triangleButtonUpper.BackColor = Color.Transparent;
            triangleButtonUpper.BodyColor = Color.Gray;
            triangleButtonUpper.Cursor = Cursors.Hand;
            triangleButtonUpper.DownedOffset = -30;
            resources.ApplyResources(triangleButtonUpper, "triangleButtonUpper");
            triangleButtonUpper.EndEllipsis = false;
            triangleButtonUpper.HighlightOffset = -30;
            triangleButtonUpper.Name = "triangleButtonUpper";
            triangleButtonUpper.Pad = 1;
            triangleButtonUpper.TriangleDirection = TriangleButton.Direction.upper;
            triangleButtonUpper.UseVisualStyleBackColor = false;
            triangleButtonUpper.MouseDown += ButtonMouseDown;
            triangleButtonUpper.MouseMove += ButtonMouseMove;
            triangleButtonUpper.MouseUp += ButtonMouseUp;

            //右2
            triangleButtonRight2.BodyColor = SystemColors.ControlDark;
            triangleButtonRight2.Cursor = Cursors.Hand;
            triangleButtonRight2.DownedOffset = -30;
            resources.ApplyResources(triangleButtonRight2, "triangleButtonRight2");
            triangleButtonRight2.EndEllipsis = false;
            triangleButtonRight2.HighlightOffset = -30;
            triangleButtonRight2.Name = "triangleButtonRight2";
            triangleButtonRight2.Pad = 1;
            triangleButtonRight2.TriangleDirection = TriangleButton.Direction.right;
            triangleButtonRight2.UseVisualStyleBackColor = true;
            triangleButtonRight2.MouseDown += ButtonMouseDown;
            triangleButtonRight2.MouseMove += ButtonMouseMove;
            triangleButtonRight2.MouseUp += ButtonMouseUp;

            //左
            triangleButtonLeft.BackColor = Color.Transparent;
            triangleButtonLeft.BodyColor = Color.Gray;
            triangleButtonLeft.Cursor = Cursors.Hand;
            triangleButtonLeft.DownedOffset = -30;
            resources.ApplyResources(triangleButtonLeft, "triangleButtonLeft");
            triangleButtonLeft.EndEllipsis = false;
            triangleButtonLeft.HighlightOffset = -30;
            triangleButtonLeft.Name = "triangleButtonLeft";
            triangleButtonLeft.Pad = 1;
            triangleButtonLeft.TriangleDirection = TriangleButton.Direction.left;
            triangleButtonLeft.UseVisualStyleBackColor = false;
            triangleButtonLeft.MouseDown += ButtonMouseDown;
            triangleButtonLeft.MouseMove += ButtonMouseMove;
            triangleButtonLeft.MouseUp += ButtonMouseUp;

            //左2
            triangleButtonLeft2.BodyColor = SystemColors.ControlDark;
            triangleButtonLeft2.Cursor = Cursors.Hand;
            triangleButtonLeft2.DownedOffset = -30;
            resources.ApplyResources(triangleButtonLeft2, "triangleButtonLeft2");
            triangleButtonLeft2.EndEllipsis = false;
            triangleButtonLeft2.HighlightOffset = -30;
            triangleButtonLeft2.Name = "triangleButtonLeft2";
            triangleButtonLeft2.Pad = 1;
            triangleButtonLeft2.TriangleDirection = TriangleButton.Direction.left;
            triangleButtonLeft2.UseVisualStyleBackColor = true;
            triangleButtonLeft2.MouseDown += ButtonMouseDown;
            triangleButtonLeft2.MouseMove += ButtonMouseMove;
            triangleButtonLeft2.MouseUp += ButtonMouseUp;

            //出力1ランプ
            lumpPictureBoxOutput1.BackColor = Color.SlateBlue;
            lumpPictureBoxOutput1.BezelColor = Color.SlateBlue;
            lumpPictureBoxOutput1.BodyColor = Color.White;
            lumpPictureBoxOutput1.ForeColor = Color.SlateBlue;
            resources.ApplyResources(lumpPictureBoxOutput1, "lumpPictureBoxOutput1");
            lumpPictureBoxOutput1.Name = "lumpPictureBoxOutput1";
            lumpPictureBoxOutput1.TabStop = false;

            //戻る
            roundButtonReturn.BackColor = Color.Transparent;
            roundButtonReturn.BezelColor = Color.Black;
            roundButtonReturn.BezelWidth = 1f;
            roundButtonReturn.BodyColor = SystemColors.Control;
            roundButtonReturn.BottomLeftRoundRatio = 0.3f;
            roundButtonReturn.BottomRightRoundRatio = 0.3f;
            roundButtonReturn.Cursor = Cursors.Hand;
            roundButtonReturn.DownedOffset = -30;
            resources.ApplyResources(roundButtonReturn, "roundButtonReturn");
            roundButtonReturn.EndEllipsis = false;
            roundButtonReturn.ForeColor = Color.Black;
            roundButtonReturn.HighlightOffset = -30;
            roundButtonReturn.Name = "roundButtonReturn";
            roundButtonReturn.TopLeftRoundRatio = 0.3f;
            roundButtonReturn.TopRightRoundRatio = 0.3f;
            roundButtonReturn.UseVisualStyleBackColor = false;
            roundButtonReturn.YOffset = 0;
            roundButtonReturn.MouseDown += ButtonMouseDown;
            roundButtonReturn.MouseMove += ButtonMouseMove;
            roundButtonReturn.MouseUp += ButtonMouseUp;

            //F5
            roundButtonF5.BackColor = SystemColors.ControlDark;
            roundButtonF5.BezelColor = Color.Black;
            roundButtonF5.BezelWidth = 1f;
            roundButtonF5.BodyColor = SystemColors.Control;
            roundButtonF5.BottomLeftRoundRatio = 0.25f;
            roundButtonF5.BottomRightRoundRatio = 0.25f;
            roundButtonF5.Cursor = Cursors.Hand;
            roundButtonF5.DownedOffset = -30;
            resources.ApplyResources(roundButtonF5, "roundButtonF5");
            roundButtonF5.EndEllipsis = false;
            roundButtonF5.ForeColor = Color.Black;
            roundButtonF5.HighlightOffset = -30;
            roundButtonF5.Name = "roundButtonF5";
            roundButtonF5.TopLeftRoundRatio = 0.25f;
            roundButtonF5.TopRightRoundRatio = 0.25f;
            roundButtonF5.UseVisualStyleBackColor = false;
            roundButtonF5.YOffset = 0;
            roundButtonF5.MouseDown += ButtonMouseDown;
            roundButtonF5.MouseMove += ButtonMouseMove;
            roundButtonF5.MouseUp += ButtonMouseUp;

            //F4
            roundButtonF4.BackColor = SystemColors.ControlDark;
            roundButtonF4.BezelColor = Color.Black;
            roundButtonF4.BezelWidth = 1f;
            roundButtonF4.BodyColor = SystemColors.Control;
            roundButtonF4.BottomLeftRoundRatio = 0.25f;
            roundButtonF4.BottomRightRoundRatio = 0.25f;
            roundButtonF4.Cursor = Cursors.Hand;
            roundButtonF4.DownedOffset = -30;
            resources.ApplyResources(roundButtonF4, "roundButtonF4");
            roundButtonF4.EndEllipsis = false;
            roundButtonF4.ForeColor = Color.Black;
            roundButtonF4.HighlightOffset = -30;
            roundButtonF4.Name = "roundButtonF4";
            roundButtonF4.TopLeftRoundRatio = 0.25f;
            roundButtonF4.TopRightRoundRatio = 0.25f;
            roundButtonF4.UseVisualStyleBackColor = false;
            roundButtonF4.YOffset = 0;
            roundButtonF4.MouseDown += ButtonMouseDown;
            roundButtonF4.MouseMove += ButtonMouseMove;
            roundButtonF4.MouseUp += ButtonMouseUp;

            //F2
            roundButtonF2.BackColor = SystemColors.ControlDark;
            roundButtonF2.BezelColor = Color.Black;
            roundButtonF2.BezelWidth = 1f;
            roundButtonF2.BodyColor = SystemColors.Control;
            roundButtonF2.BottomLeftRoundRatio = 0.25f;
            roundButtonF2.BottomRightRoundRatio = 0.25f;
            roundButtonF2.Cursor = Cursors.Hand;
            roundButtonF2.DownedOffset = -30;
            resources.ApplyResources(roundButtonF2, "roundButtonF2");
            roundButtonF2.EndEllipsis = false;
            roundButtonF2.ForeColor = Color.Black;
            roundButtonF2.HighlightOffset = -30;
            roundButtonF2.Name = "roundButtonF2";
            roundButtonF2.TopLeftRoundRatio = 0.25f;
            roundButtonF2.TopRightRoundRatio = 0.25f;
            roundButtonF2.UseVisualStyleBackColor = false;
            roundButtonF2.YOffset = 0;
            roundButtonF2.MouseDown += ButtonMouseDown;
            roundButtonF2.MouseMove += ButtonMouseMove;
            roundButtonF2.MouseUp += ButtonMouseUp;

            //F3
            roundButtonF3.BackColor = SystemColors.ControlDark;
            roundButtonF3.BezelColor = Color.Black;
            roundButtonF3.BezelWidth = 1f;
            roundButtonF3.BodyColor = SystemColors.Control;
            roundButtonF3.BottomLeftRoundRatio = 0.25f;
            roundButtonF3.BottomRightRoundRatio = 0.25f;
            roundButtonF3.Cursor = Cursors.Hand;
            roundButtonF3.DownedOffset = -30;
            resources.ApplyResources(roundButtonF3, "roundButtonF3");
            roundButtonF3.EndEllipsis = false;
            roundButtonF3.ForeColor = Color.Black;
            roundButtonF3.HighlightOffset = -30;
            roundButtonF3.Name = "roundButtonF3";
            roundButtonF3.TopLeftRoundRatio = 0.25f;
            roundButtonF3.TopRightRoundRatio = 0.25f;
            roundButtonF3.UseVisualStyleBackColor = false;
            roundButtonF3.YOffset = 0;
            roundButtonF3.MouseDown += ButtonMouseDown;
            roundButtonF3.MouseMove += ButtonMouseMove;
            roundButtonF3.MouseUp += ButtonMouseUp;

            //モニター
            roundButtonMonitor.BackColor = SystemColors.Control;
            roundButtonMonitor.BezelColor = Color.Black;
            roundButtonMonitor.BezelWidth = 1f;
            roundButtonMonitor.BodyColor = Color.SlateBlue;
            roundButtonMonitor.BottomLeftRoundRatio = 1f;
            roundButtonMonitor.BottomRightRoundRatio = 1f;
            roundButtonMonitor.Cursor = Cursors.Hand;
            roundButtonMonitor.DownedOffset = -30;
            resources.ApplyResources(roundButtonMonitor, "roundButtonMonitor");
            roundButtonMonitor.EndEllipsis = false;
            roundButtonMonitor.ForeColor = Color.White;
            roundButtonMonitor.HighlightOffset = -30;
            roundButtonMonitor.Name = "roundButtonMonitor";
            roundButtonMonitor.TopLeftRoundRatio = 1f;
            roundButtonMonitor.TopRightRoundRatio = 1f;
            roundButtonMonitor.UseVisualStyleBackColor = false;
            roundButtonMonitor.YOffset = 0;
            roundButtonMonitor.MouseDown += ButtonMouseDown;
            roundButtonMonitor.MouseMove += ButtonMouseMove;
            roundButtonMonitor.MouseUp += ButtonMouseUp;

            //F1
            roundButtonF1.BackColor = SystemColors.ControlDark;
            roundButtonF1.BezelColor = Color.Black;
            roundButtonF1.BezelWidth = 1f;
            roundButtonF1.BodyColor = SystemColors.Control;
            roundButtonF1.BottomLeftRoundRatio = 0.25f;
            roundButtonF1.BottomRightRoundRatio = 0.25f;
            roundButtonF1.Cursor = Cursors.Hand;
            roundButtonF1.DownedOffset = -30;
            resources.ApplyResources(roundButtonF1, "roundButtonF1");
            roundButtonF1.EndEllipsis = false;
            roundButtonF1.ForeColor = Color.Black;
            roundButtonF1.HighlightOffset = -30;
            roundButtonF1.Name = "roundButtonF1";
            roundButtonF1.TopLeftRoundRatio = 0.25f;
            roundButtonF1.TopRightRoundRatio = 0.25f;
            roundButtonF1.UseVisualStyleBackColor = false;
            roundButtonF1.YOffset = 0;
            roundButtonF1.MouseDown += ButtonMouseDown;
            roundButtonF1.MouseMove += ButtonMouseMove;
            roundButtonF1.MouseUp += ButtonMouseUp;

            //出力2
            roundButtonOutput2.BezelColor = Color.Black;
            roundButtonOutput2.BezelWidth = 1f;
            roundButtonOutput2.BodyColor = Color.SlateBlue;
            roundButtonOutput2.BottomLeftRoundRatio = 0.25f;
            roundButtonOutput2.BottomRightRoundRatio = 0.25f;
            roundButtonOutput2.Cursor = Cursors.Hand;
            roundButtonOutput2.DownedOffset = -30;
            resources.ApplyResources(roundButtonOutput2, "roundButtonOutput2");
            roundButtonOutput2.EndEllipsis = false;
            roundButtonOutput2.ForeColor = Color.White;
            roundButtonOutput2.HighlightOffset = -30;
            roundButtonOutput2.Name = "roundButtonOutput2";
            roundButtonOutput2.TopLeftRoundRatio = 0.25f;
            roundButtonOutput2.TopRightRoundRatio = 0.25f;
            roundButtonOutput2.UseVisualStyleBackColor = true;
            roundButtonOutput2.YOffset = 0;
            roundButtonOutput2.MouseDown += ButtonMouseDown;
            roundButtonOutput2.MouseMove += ButtonMouseMove;
            roundButtonOutput2.MouseUp += ButtonMouseUp;

            //出力1
            roundButtonOutput1.BezelColor = Color.Black;
            roundButtonOutput1.BezelWidth = 1f;
            roundButtonOutput1.BodyColor = Color.SlateBlue;
            roundButtonOutput1.BottomLeftRoundRatio = 0.25f;
            roundButtonOutput1.BottomRightRoundRatio = 0.25f;
            roundButtonOutput1.Cursor = Cursors.Hand;
            roundButtonOutput1.DownedOffset = -30;
            resources.ApplyResources(roundButtonOutput1, "roundButtonOutput1");
            roundButtonOutput1.EndEllipsis = false;
            roundButtonOutput1.ForeColor = Color.White;
            roundButtonOutput1.HighlightOffset = -30;
            roundButtonOutput1.Name = "roundButtonOutput1";
            roundButtonOutput1.TopLeftRoundRatio = 0.25f;
            roundButtonOutput1.TopRightRoundRatio = 0.25f;
            roundButtonOutput1.UseVisualStyleBackColor = true;
            roundButtonOutput1.YOffset = 0;
            roundButtonOutput1.MouseDown += ButtonMouseDown;
            roundButtonOutput1.MouseMove += ButtonMouseMove;
            roundButtonOutput1.MouseUp += ButtonMouseUp;

            //前進
            roundButtonAdvance.BackColor = SystemColors.Control;
            roundButtonAdvance.BezelColor = Color.Black;
            roundButtonAdvance.BezelWidth = 1f;
            roundButtonAdvance.BodyColor = Color.PaleTurquoise;
            roundButtonAdvance.BottomLeftRoundRatio = 0.3f;
            roundButtonAdvance.BottomRightRoundRatio = 0.3f;
            roundButtonAdvance.Cursor = Cursors.Hand;
            roundButtonAdvance.DownedOffset = -30;
            resources.ApplyResources(roundButtonAdvance, "roundButtonAdvance");
            roundButtonAdvance.EndEllipsis = false;
            roundButtonAdvance.ForeColor = Color.White;
            roundButtonAdvance.HighlightOffset = -30;
            roundButtonAdvance.Name = "roundButtonAdvance";
            roundButtonAdvance.TopLeftRoundRatio = 0.3f;
            roundButtonAdvance.TopRightRoundRatio = 0.3f;
            roundButtonAdvance.UseVisualStyleBackColor = false;
            roundButtonAdvance.YOffset = 0;
            roundButtonAdvance.MouseDown += ButtonMouseDown;
            roundButtonAdvance.MouseMove += ButtonMouseMove;
            roundButtonAdvance.MouseUp += ButtonMouseUp;

            //非常停止ランプ
            roundButtonEmergencyStopLump.BezelColor = SystemColors.ControlDarkDark;
            roundButtonEmergencyStopLump.BezelWidth = 1f;
            roundButtonEmergencyStopLump.BodyColor = Color.White;
            roundButtonEmergencyStopLump.BottomLeftRoundRatio = 1f;
            roundButtonEmergencyStopLump.BottomRightRoundRatio = 1f;
            roundButtonEmergencyStopLump.DownedOffset = -30;
            resources.ApplyResources(roundButtonEmergencyStopLump, "roundButtonEmergencyStopLump");
            roundButtonEmergencyStopLump.EndEllipsis = false;
            roundButtonEmergencyStopLump.HighlightOffset = -30;
            roundButtonEmergencyStopLump.Name = "roundButtonEmergencyStopLump";
            roundButtonEmergencyStopLump.TopLeftRoundRatio = 1f;
            roundButtonEmergencyStopLump.TopRightRoundRatio = 1f;
            roundButtonEmergencyStopLump.UseVisualStyleBackColor = true;
            roundButtonEmergencyStopLump.YOffset = 0;

            //FormMain
            resources.ApplyResources(this, "$this");
            AutoScaleMode = AutoScaleMode.Font;
            BackColor = SystemColors.Control;
            ControlBox = false;
            Controls.Add(labelMinus);
            Controls.Add(labelDot);
            Controls.Add(label0);
            Controls.Add(label9);
            Controls.Add(label8);
            Controls.Add(label7);
            Controls.Add(label6);
            Controls.Add(label5);
            Controls.Add(label4);
            Controls.Add(label3);
            Controls.Add(label1);
            Controls.Add(label2);
            Controls.Add(panel1);
            Controls.Add(lumpPictureBoxSearch);
            Controls.Add(lumpPictureBoxElimination);
            Controls.Add(lumpPictureBoxAmendment);
            Controls.Add(lumpPictureBoxAdd);
            Controls.Add(lumpPictureBoxConsecutive);
            Controls.Add(lumpPictureBoxWork);
            Controls.Add(lumpPictureBoxInterferenceRelease);
            Controls.Add(lumpPictureBoxOutput3);
            Controls.Add(lumpPictureBoxOutput2);
            Controls.Add(roundButtonNumberMinus);
            Controls.Add(roundButtonNumberDot);
            Controls.Add(roundButtonNumber0);
            Controls.Add(roundButtonNumber3);
            Controls.Add(roundButtonNumber2);
            Controls.Add(roundButtonNumber1);
            Controls.Add(roundButtonNumber6);
            Controls.Add(roundButtonNumber5);
            Controls.Add(roundButtonNumber4);
            Controls.Add(roundButtonNumber9);
            Controls.Add(roundButtonNumber8);
            Controls.Add(roundButtonNumber7);
            Controls.Add(roundButtonOutput3);
            Controls.Add(roundButtonComeback);
            Controls.Add(roundButtonConsecutive);
            Controls.Add(roundButtonWork);
            Controls.Add(roundButtonAdvance2);
            Controls.Add(roundButtonRetreat);
            Controls.Add(roundButtonMemory);
            Controls.Add(roundButtonIndicationPointMovement);
            Controls.Add(roundButtonInterferenceRelease);
            Controls.Add(roundButtonWire2);
            Controls.Add(roundButtonWire1);
            Controls.Add(roundButtonSearch);
            Controls.Add(roundButtonElimination);
            Controls.Add(roundButtonAmendment);
            Controls.Add(roundButtonAdd);
            Controls.Add(roundButtonAction);
            Controls.Add(roundButtonAxis);
            Controls.Add(roundButtonTool2);
            Controls.Add(roundButtonTool1);
            Controls.Add(roundButtonLowSpeed);
            Controls.Add(roundButtonHighSpeed);
            Controls.Add(roundButtonEmergencyStopRelease);
            Controls.Add(roundButtonServoOn);
            Controls.Add(roundButtonOperation12);
            Controls.Add(roundButtonOperation10);
            Controls.Add(roundButtonOperation8);
            Controls.Add(roundButtonOperation6);
            Controls.Add(roundButtonOperation4);
            Controls.Add(roundButtonOperation2);
            Controls.Add(roundButtonOperation11);
            Controls.Add(roundButtonOperation9);
            Controls.Add(roundButtonOperation7);
            Controls.Add(roundButtonOperation5);
            Controls.Add(roundButtonOperation3);
            Controls.Add(roundButtonOperation1);
            Controls.Add(triangleButtonUnder);
            Controls.Add(triangleButtonRight);
            Controls.Add(triangleButtonUpper);
            Controls.Add(triangleButtonRight2);
            Controls.Add(triangleButtonLeft);
            Controls.Add(triangleButtonLeft2);
            Controls.Add(lumpPictureBoxOutput1);
            Controls.Add(roundButtonReturn);
            Controls.Add(roundButtonF5);
            Controls.Add(roundButtonF4);
            Controls.Add(roundButtonF2);
            Controls.Add(roundButtonF3);
            Controls.Add(roundButtonMonitor);
            Controls.Add(roundButtonF1);
            Controls.Add(roundButtonOutput2);
            Controls.Add(roundButtonOutput1);
            Controls.Add(roundButtonAdvance);
            Controls.Add(buttonStart);
            Controls.Add(textBoxMessageDisplay);
            Controls.Add(menuStrip);
            Controls.Add(roundButtonEmergencyStopLump);
            Controls.Add(labelEmg);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            KeyPreview = true;
            MainMenuStrip = menuStrip;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FormMain";
            Deactivate += FormMain_Deactivate;
            FormClosing += FormMain_FormClosing;
            Shown += FormMain_Shown;
            Paint += FormMain_Paint;
            KeyDown += FormMain_KeyDown;
            KeyUp += FormMain_KeyUp;

            menuStrip.ResumeLayout(false);
            menuStrip.PerformLayout();
            panel1.ResumeLayout(false);
            tableLayoutPanel1.ResumeLayout(false);
            ((ISupportInitialize)pictureBoxLcd1).EndInit();
            ((ISupportInitialize)pictureBoxLcd2).EndInit();
            ((ISupportInitialize)pictureBoxLcd3).EndInit();
            ((ISupportInitialize)pictureBoxLcd4).EndInit();
            ((ISupportInitialize)pictureBoxLcd5).EndInit();
            ((ISupportInitialize)pictureBoxLcd6).EndInit();
            ((ISupportInitialize)pictureBoxLcd7).EndInit();
            ((ISupportInitialize)pictureBoxLcd8).EndInit();
            ((ISupportInitialize)pictureBoxLcd9).EndInit();
            panel2.ResumeLayout(false);
            tableLayoutPanel2.ResumeLayout(false);
            ((ISupportInitialize)pictureBoxBlinkLcd1).EndInit();
            ((ISupportInitialize)pictureBoxBlinkLcd2).EndInit();
            ((ISupportInitialize)pictureBoxBlinkLcd3).EndInit();
            ((ISupportInitialize)pictureBoxBlinkLcd4).EndInit();
            ((ISupportInitialize)pictureBoxBlinkLcd5).EndInit();
            ((ISupportInitialize)pictureBoxBlinkLcd6).EndInit();
            ((ISupportInitialize)pictureBoxBlinkLcd7).EndInit();
            ((ISupportInitialize)pictureBoxBlinkLcd8).EndInit();
            ((ISupportInitialize)pictureBoxBlinkLcd9).EndInit();
            ((ISupportInitialize)lumpPictureBoxSearch).EndInit();
            ((ISupportInitialize)lumpPictureBoxElimination).EndInit();
            ((ISupportInitialize)lumpPictureBoxAmendment).EndInit();
            ((ISupportInitialize)lumpPictureBoxAdd).EndInit();
            ((ISupportInitialize)lumpPictureBoxConsecutive).EndInit();
            ((ISupportInitialize)lumpPictureBoxWork).EndInit();
            ((ISupportInitialize)lumpPictureBoxInterferenceRelease).EndInit();
            ((ISupportInitialize)lumpPictureBoxOutput3).EndInit();
            ((ISupportInitialize)lumpPictureBoxOutput2).EndInit();
            ((ISupportInitialize)lumpPictureBoxOutput1).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
        #endregion
    }
}
