/*
 * A settings dialog for seven display colors kept in the static LcdColorInfo. On Shown, each color
 * is copied onto a swatch picture box, replacing the designer's default swatch colors. Clicking
 * any swatch opens a color picker. On OK, all seven swatch colors are written back to
 * LcdColorInfo. If the executable's .config file exists, they are also saved there as "R,G,B" app
 * settings. Finally, FormMain.ChangeBackColor is called so the main form repaints with the new
 * values. LcdColorInfo must hold real values before the form is shown, or the swatches display
 * whatever it currently contains.
 */
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using System.Configuration;
using static RobotRemoteControl.Common;
using System.ComponentModel;

namespace RobotRemoteControl.MyForm
{
    public class FormCharacterColorSetting : Form
    {
        /// <summary>
        /// Static and shared with the rest of the program. It is read whenever the dialog is shown
        /// and rewritten after every accepted pick.
        /// </summary>
        public static LcdColorInformation LcdColorInfo;

        /// <summary>
        /// Form notified after each accepted change. It is set once by the constructor and must not
        /// be null, or the click handler fails after saving.
        /// </summary>
        private FormMain Main;

        private IContainer components;

        private Label WordColorSetting;

        private Label FunctionSetting1;

        private Label FunctionSetting2;

        private PictureBox PictureBoxWordColorSetting;

        private PictureBox PictureBoxFunctionSetting1;

        private PictureBox PictureBoxFunctionSetting2;

        private Label UnderLineCursorColorSetting;

        private PictureBox PictureBoxUnderLineCursorColorSetting;

        private Label ReverseCursorColorSetting;

        private PictureBox PictureBoxReverseCursorColorSetting;

        private Label BrinkCursorColorSetting;

        private PictureBox PictureBoxBrinkCursorColorSetting;

        private Label ErrorShowingColorSetting;

        private PictureBox PictureBoxErrorShowingColorSetting;

        public FormCharacterColorSetting(FormMain main)
        {
            InitializeComponent();
            Main = main;
        }

        /// <summary>
        /// Runs after InitializeComponent, so these assignments override the White/Black/Red colors
        /// set at design time.
        /// </summary>
        private void FormCharacterColorSetting_Shown(object sender, EventArgs e)
        {
            PictureBoxWordColorSetting.BackColor = LcdColorInfo.characterColor;
            PictureBoxFunctionSetting1.BackColor = LcdColorInfo.functionColor1;
            PictureBoxFunctionSetting2.BackColor = LcdColorInfo.functionColor2;
            PictureBoxUnderLineCursorColorSetting.BackColor = LcdColorInfo.underlineColor;
            PictureBoxReverseCursorColorSetting.BackColor = LcdColorInfo.reversalColor;
            PictureBoxBrinkCursorColorSetting.BackColor = LcdColorInfo.blinkColor;
            PictureBoxErrorShowingColorSetting.BackColor = LcdColorInfo.errorColor;
        }

        /// <summary>
        /// One handler is wired to all seven swatches, and the sender tells which one was clicked.
        /// </summary>
        private void PictureBoxColorSetting_Click(object sender, EventArgs e)
        {
            PictureBox pictureBox = (PictureBox)sender;
            ColorDialog colorDialog = new ColorDialog();
            // The picker opens on the swatch's current color with the custom-color panel expanded.
            // Cancel leaves everything unchanged.
            colorDialog.Color = pictureBox.BackColor;
            colorDialog.FullOpen = true;
            if (colorDialog.ShowDialog() == DialogResult.OK)
            {
                pictureBox.BackColor = colorDialog.Color;
                // All seven swatches are copied, not just the one that changed, so LcdColorInfo
                // always mirrors the whole set on screen.
                FormCharacterColorSetting.LcdColorInfo.characterColor = PictureBoxWordColorSetting.BackColor;
                FormCharacterColorSetting.LcdColorInfo.functionColor1 = PictureBoxFunctionSetting1.BackColor;
                FormCharacterColorSetting.LcdColorInfo.functionColor2 = PictureBoxFunctionSetting2.BackColor;
                FormCharacterColorSetting.LcdColorInfo.underlineColor = PictureBoxUnderLineCursorColorSetting.BackColor;
                FormCharacterColorSetting.LcdColorInfo.reversalColor = PictureBoxReverseCursorColorSetting.BackColor;
                FormCharacterColorSetting.LcdColorInfo.blinkColor = PictureBoxBrinkCursorColorSetting.BackColor;
                FormCharacterColorSetting.LcdColorInfo.errorColor = PictureBoxErrorShowingColorSetting.BackColor;
                // Without a config file beside the executable, nothing is saved, and the new
                // colors last only for this run.
                if (File.Exists(Application.ExecutablePath + ".config"))
                {
                    Configuration configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None);
                    KeyValueConfigurationCollection appSettings = configuration.AppSettings.Settings;
                    // Each color is stored as decimal red, green and blue joined by commas, with
                    // alpha dropped; for example, Color.Red becomes "255,0,0". The seven keys are
                    // set through the indexer, so they must already exist in appSettings.
                    appSettings["COL_CHARACTER"].Value = FormCharacterColorSetting.LcdColorInfo.characterColor.R.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.characterColor.G.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.characterColor.B.ToString();
                    appSettings["COL_FUNCTION1"].Value = FormCharacterColorSetting.LcdColorInfo.functionColor1.R.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.functionColor1.G.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.functionColor1.B.ToString();
                    appSettings["COL_FUNCTION2"].Value = FormCharacterColorSetting.LcdColorInfo.functionColor2.R.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.functionColor2.G.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.functionColor2.B.ToString();
                    appSettings["COL_UNDERLINE"].Value = FormCharacterColorSetting.LcdColorInfo.underlineColor.R.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.underlineColor.G.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.underlineColor.B.ToString();
                    appSettings["COL_REVERSE"].Value = FormCharacterColorSetting.LcdColorInfo.reversalColor.R.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.reversalColor.G.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.reversalColor.B.ToString();
                    appSettings["COL_BLINK"].Value = FormCharacterColorSetting.LcdColorInfo.blinkColor.R.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.blinkColor.G.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.blinkColor.B.ToString();
                    appSettings["COL_ERROR"].Value = FormCharacterColorSetting.LcdColorInfo.errorColor.R.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.errorColor.G.ToString() + "," + FormCharacterColorSetting.LcdColorInfo.errorColor.B.ToString();
                    configuration.Save();
                }
                // Called whether or not the settings were saved.
                Main.ChangeBackColor();
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Texts and positions come from the form's resources through ApplyResources, and every
        /// swatch's Click is routed to PictureBoxColorSetting_Click.
        /// </summary>
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(FormCharacterColorSetting));
            WordColorSetting = new Label();
            FunctionSetting1 = new Label();
            FunctionSetting2 = new Label();
            PictureBoxWordColorSetting = new PictureBox();
            PictureBoxFunctionSetting1 = new PictureBox();
            PictureBoxFunctionSetting2 = new PictureBox();
            UnderLineCursorColorSetting = new Label();
            PictureBoxUnderLineCursorColorSetting = new PictureBox();
            ReverseCursorColorSetting = new Label();
            PictureBoxReverseCursorColorSetting = new PictureBox();
            BrinkCursorColorSetting = new Label();
            PictureBoxBrinkCursorColorSetting = new PictureBox();
            ErrorShowingColorSetting = new Label();
            PictureBoxErrorShowingColorSetting = new PictureBox();
            ((ISupportInitialize)PictureBoxWordColorSetting).BeginInit();
            ((ISupportInitialize)PictureBoxFunctionSetting1).BeginInit();
            ((ISupportInitialize)PictureBoxFunctionSetting2).BeginInit();
            ((ISupportInitialize)PictureBoxUnderLineCursorColorSetting).BeginInit();
            ((ISupportInitialize)PictureBoxReverseCursorColorSetting).BeginInit();
            ((ISupportInitialize)PictureBoxBrinkCursorColorSetting).BeginInit();
            ((ISupportInitialize)PictureBoxErrorShowingColorSetting).BeginInit();
            SuspendLayout();
            resources.ApplyResources(WordColorSetting, "WordColorSetting");
            WordColorSetting.Name = "WordColorSetting";
            resources.ApplyResources(FunctionSetting1, "FunctionSetting1");
            FunctionSetting1.Name = "FunctionSetting1";
            resources.ApplyResources(FunctionSetting2, "FunctionSetting2");
            FunctionSetting2.Name = "FunctionSetting2";
            PictureBoxWordColorSetting.BackColor = Color.White;
            PictureBoxWordColorSetting.BorderStyle = BorderStyle.Fixed3D;
            resources.ApplyResources(PictureBoxWordColorSetting, "PictureBoxWordColorSetting");
            PictureBoxWordColorSetting.Name = "PictureBoxWordColorSetting";
            PictureBoxWordColorSetting.TabStop = false;
            PictureBoxWordColorSetting.Click += new EventHandler(PictureBoxColorSetting_Click);
            PictureBoxFunctionSetting1.BackColor = Color.White;
            PictureBoxFunctionSetting1.BorderStyle = BorderStyle.Fixed3D;
            resources.ApplyResources(PictureBoxFunctionSetting1, "PictureBoxFunctionSetting1");
            PictureBoxFunctionSetting1.Name = "PictureBoxFunctionSetting1";
            PictureBoxFunctionSetting1.TabStop = false;
            PictureBoxFunctionSetting1.Click += new EventHandler(PictureBoxColorSetting_Click);
            PictureBoxFunctionSetting2.BackColor = Color.Black;
            PictureBoxFunctionSetting2.BorderStyle = BorderStyle.Fixed3D;
            resources.ApplyResources(PictureBoxFunctionSetting2, "PictureBoxFunctionSetting2");
            PictureBoxFunctionSetting2.Name = "PictureBoxFunctionSetting2";
            PictureBoxFunctionSetting2.TabStop = false;
            PictureBoxFunctionSetting2.Click += new EventHandler(PictureBoxColorSetting_Click);
            resources.ApplyResources(UnderLineCursorColorSetting, "UnderLineCursorColorSetting");
            UnderLineCursorColorSetting.Name = "UnderLineCursorColorSetting";
            PictureBoxUnderLineCursorColorSetting.BackColor = Color.White;
            PictureBoxUnderLineCursorColorSetting.BorderStyle = BorderStyle.Fixed3D;
            resources.ApplyResources(PictureBoxUnderLineCursorColorSetting, "PictureBoxUnderLineCursorColorSetting");
            PictureBoxUnderLineCursorColorSetting.Name = "PictureBoxUnderLineCursorColorSetting";
            PictureBoxUnderLineCursorColorSetting.TabStop = false;
            PictureBoxUnderLineCursorColorSetting.Click += new EventHandler(PictureBoxColorSetting_Click);
            resources.ApplyResources(ReverseCursorColorSetting, "ReverseCursorColorSetting");
            ReverseCursorColorSetting.Name = "ReverseCursorColorSetting";
            PictureBoxReverseCursorColorSetting.BackColor = Color.White;
            PictureBoxReverseCursorColorSetting.BorderStyle = BorderStyle.Fixed3D;
            resources.ApplyResources(PictureBoxReverseCursorColorSetting, "PictureBoxReverseCursorColorSetting");
            PictureBoxReverseCursorColorSetting.Name = "PictureBoxReverseCursorColorSetting";
            PictureBoxReverseCursorColorSetting.TabStop = false;
            PictureBoxReverseCursorColorSetting.Click += new EventHandler(PictureBoxColorSetting_Click);
            resources.ApplyResources(BrinkCursorColorSetting, "BrinkCursorColorSetting");
            BrinkCursorColorSetting.Name = "BrinkCursorColorSetting";
            PictureBoxBrinkCursorColorSetting.BackColor = Color.White;
            PictureBoxBrinkCursorColorSetting.BorderStyle = BorderStyle.Fixed3D;
            resources.ApplyResources(PictureBoxBrinkCursorColorSetting, "PictureBoxBrinkCursorColorSetting");
            PictureBoxBrinkCursorColorSetting.Name = "PictureBoxBrinkCursorColorSetting";
            PictureBoxBrinkCursorColorSetting.TabStop = false;
            PictureBoxBrinkCursorColorSetting.Click += new EventHandler(PictureBoxColorSetting_Click);
            resources.ApplyResources(ErrorShowingColorSetting, "ErrorShowingColorSetting");
            ErrorShowingColorSetting.Name = "ErrorShowingColorSetting";
            PictureBoxErrorShowingColorSetting.BackColor = Color.Red;
            PictureBoxErrorShowingColorSetting.BorderStyle = BorderStyle.Fixed3D;
            resources.ApplyResources(PictureBoxErrorShowingColorSetting, "PictureBoxErrorShowingColorSetting");
            PictureBoxErrorShowingColorSetting.Name = "PictureBoxErrorShowingColorSetting";
            PictureBoxErrorShowingColorSetting.TabStop = false;
            PictureBoxErrorShowingColorSetting.Click += new EventHandler(PictureBoxColorSetting_Click);
            resources.ApplyResources(this, "$this");
            AutoScaleMode = AutoScaleMode.Font;
            Controls.Add(PictureBoxErrorShowingColorSetting);
            Controls.Add(ErrorShowingColorSetting);
            Controls.Add(PictureBoxBrinkCursorColorSetting);
            Controls.Add(BrinkCursorColorSetting);
            Controls.Add(PictureBoxReverseCursorColorSetting);
            Controls.Add(ReverseCursorColorSetting);
            Controls.Add(PictureBoxUnderLineCursorColorSetting);
            Controls.Add(UnderLineCursorColorSetting);
            Controls.Add(PictureBoxFunctionSetting2);
            Controls.Add(PictureBoxFunctionSetting1);
            Controls.Add(PictureBoxWordColorSetting);
            Controls.Add(FunctionSetting2);
            Controls.Add(FunctionSetting1);
            Controls.Add(WordColorSetting);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            Name = "FormCharacterColorSetting";
            Shown += new EventHandler(FormCharacterColorSetting_Shown);
            ((ISupportInitialize)PictureBoxWordColorSetting).EndInit();
            ((ISupportInitialize)PictureBoxFunctionSetting1).EndInit();
            ((ISupportInitialize)PictureBoxFunctionSetting2).EndInit();
            ((ISupportInitialize)PictureBoxUnderLineCursorColorSetting).EndInit();
            ((ISupportInitialize)PictureBoxReverseCursorColorSetting).EndInit();
            ((ISupportInitialize)PictureBoxBrinkCursorColorSetting).EndInit();
            ((ISupportInitialize)PictureBoxErrorShowingColorSetting).EndInit();
            ResumeLayout(false);
        }
    }
}
