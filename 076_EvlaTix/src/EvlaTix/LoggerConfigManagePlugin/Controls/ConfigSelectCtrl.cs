/*
 * A wizard step that asks the user to choose one of three ways to set up equipment. Each of the
 * three buttons stores its SelectionConfigType and then raises NextCtrlRequest, so the host can
 * read the choice and move on. Reset puts the choice back to None. The static helper lists the
 * enum's values and maps a choice to a LoggerSettingMode.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using KmButton = EvlaTix.KMLib.Controls.KmButton;

namespace EvlaTix.LoggerConfigManagePlugin.Controls
{
    internal class ConfigSelectCtrl : UserControl, IInitializeCtrl
    {
        private IContainer components;
        private Label label1;
        private Panel panel1;
        private KmButton btnMcSelect;
        private Panel panel5;
        private KmButton btnMcCopy;
        private Panel panel2;
        private KmButton btnMcAdd;
        private LinerPanel linerPanel2;

        public ConfigSelectCtrl()
        {
            InitializeComponent();
            // These run after InitializeComponent, so the resource strings and adjusted images
            // replace the values the designer set.
            btnMcAdd.Text = ResStr(2);
            btnMcSelect.Text = ResStr(1);
            label1.Text = ResStr(4);
            btnMcCopy.Text = ResStr(5);
            btnMcAdd.Image = btnMcAdd.Image.InvertBrightness().Mul(0.9f);
            btnMcSelect.Image = btnMcSelect.Image.InvertBrightness().Mul(0.9f);
            btnMcCopy.Image = btnMcCopy.Image.InvertBrightness().Mul(0.9f);
        }
        #region プロパティ
        public SelectionConfigType SelectionConfigType { get; set; }
        /// <summary>
        /// The control never asks for the Next button to be disabled; choosing an option moves on
        /// by itself through NextCtrlRequest.
        /// </summary>
        public bool DisabledNextButton => false;

        bool IInitializeCtrl.Visible
        {
            set { Visible = value; }
        }
        #endregion
        #region イベント
        /// <summary>
        /// The empty default handler keeps the event from being null, so Invoke in
        /// OnNextCtrlRequest works even when no one has subscribed.
        /// </summary>
        public event EventHandler NextCtrlRequest = (e, x) => { };
        #endregion
        #region メソッド
        public void Reset()
        {
            // Only the value is cleared and no event is raised, so a later SettingMode call throws
            // until a button is clicked again.
            SelectionConfigType = SelectionConfigType.None;
        }

        public void Init()
        {
        }

        private void SetConfigType(SelectionConfigType type)
        {
            // The value is set before the event is raised, so handlers that read
            // SelectionConfigType see the new choice.
            SelectionConfigType = type;
            OnNextCtrlRequest();
        }

        public void Draw()
        {
        }

        public InitializeStateType CtrlStateType => InitializeStateType.ConfigSelect;

        protected virtual void OnNextCtrlRequest()
        {
            NextCtrlRequest.Invoke(this, EventArgs.Empty);
        }

        public void OnDeviceChanged()
        {
        }

        private static string ResStr(int no)
        {
            // The lookup key is the section name "ConfigSelectCtrl" plus a number, for example 2
            // for the add button's text.
            return ViewerPlugin.ResStr.Get("ConfigSelectCtrl", no);
        }
        #endregion

        #region イベント
        private void btnMcAdd_Click(object sender, EventArgs e)
        {
            SetConfigType(SelectionConfigType.AddMc);
        }

        private void btnMcCopy_Click(object sender, EventArgs e)
        {
            SetConfigType(SelectionConfigType.AddMcAndCopy);
        }

        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            SetConfigType(SelectionConfigType.SelectMc);
        }
        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Every panel is docked to the top, so they stack by their order in Controls. The header
        /// ends up at y=10, then Add at 54, Copy at 154 and Select at 254.
        /// </summary>
        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(ConfigSelectCtrl));
            label1 = new Label();
            panel1 = new Panel();
            btnMcSelect = new KmButton();
            panel5 = new Panel();
            btnMcCopy = new KmButton();
            panel2 = new Panel();
            btnMcAdd = new KmButton();
            linerPanel2 = new LinerPanel();
            panel1.SuspendLayout();
            panel5.SuspendLayout();
            panel2.SuspendLayout();
            linerPanel2.SuspendLayout();
            SuspendLayout();
            // 
            // label1
            // 
            linerPanel2.SetHorizontalDock(label1, LinerPanelHorizontalDock.Fill);
            label1.Location = new Point(0, 0);
            label1.Name = "label1";
            label1.Size = new Size(460, 44);
            label1.TabIndex = 0;
            label1.Text = "||設備の設定方法を以下から選択してください。||";
            label1.TextAlign = ContentAlignment.MiddleCenter;
            linerPanel2.SetVerticalDock(label1, LinerPanelVerticalDock.Fill);
            // 
            // panel1
            // 
            panel1.Controls.Add(btnMcSelect);
            panel1.Dock = DockStyle.Top;
            panel1.Location = new Point(10, 254);
            panel1.Name = "panel1";
            panel1.Padding = new Padding(0, 10, 0, 10);
            panel1.Size = new Size(460, 100);
            panel1.TabIndex = 11;
            // 
            // btnMcSelect
            // 
            btnMcSelect.BackgroundImage = (Image)resources.GetObject("btnMcSelect.BackgroundImage");
            btnMcSelect.BackgroundImageLayout = ImageLayout.Stretch;
            btnMcSelect.BackgroundSize = 0;
            btnMcSelect.DisabledImage = null;
            btnMcSelect.Dock = DockStyle.Fill;
            btnMcSelect.EnabledImage = null;
            btnMcSelect.FillColor = Color.Transparent;
            btnMcSelect.FillColor2 = Color.Transparent;
            btnMcSelect.Font = new Font("MS UI Gothic", 15.75f, FontStyle.Regular, GraphicsUnit.Point, 128);
            btnMcSelect.Image = Properties.Resources.SelectMc_Menu;
            btnMcSelect.ImageAlign = ContentAlignment.MiddleLeft;
            btnMcSelect.Location = new Point(0, 10);
            btnMcSelect.Name = "btnMcSelect";
            btnMcSelect.Padding = new Padding(16, 0, 0, 0);
            btnMcSelect.Size = new Size(460, 80);
            btnMcSelect.Style = ButtonStyle.Normal;
            btnMcSelect.TabIndex = 0;
            btnMcSelect.Text = "||登録済み設備から選択||";
            btnMcSelect.TextAlign = ContentAlignment.MiddleLeft;
            btnMcSelect.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnMcSelect.Click += btnMcSelect_Click;
            // 
            // panel5
            // 
            panel5.Controls.Add(btnMcCopy);
            panel5.Dock = DockStyle.Top;
            panel5.Location = new Point(10, 154);
            panel5.Name = "panel5";
            panel5.Padding = new Padding(0, 10, 0, 10);
            panel5.Size = new Size(460, 100);
            panel5.TabIndex = 12;
            // 
            // btnMcCopy
            // 
            btnMcCopy.BackgroundImage = (Image)resources.GetObject("btnMcCopy.BackgroundImage");
            btnMcCopy.BackgroundImageLayout = ImageLayout.Stretch;
            btnMcCopy.BackgroundSize = 0;
            btnMcCopy.DisabledImage = null;
            btnMcCopy.Dock = DockStyle.Fill;
            btnMcCopy.EnabledImage = null;
            btnMcCopy.FillColor = Color.Transparent;
            btnMcCopy.FillColor2 = Color.Transparent;
            btnMcCopy.Font = new Font("MS UI Gothic", 15.75f, FontStyle.Regular, GraphicsUnit.Point, 128);
            btnMcCopy.Image = Properties.Resources.CopyMc;
            btnMcCopy.ImageAlign = ContentAlignment.MiddleLeft;
            btnMcCopy.Location = new Point(0, 10);
            btnMcCopy.Name = "btnMcCopy";
            btnMcCopy.Padding = new Padding(16, 0, 0, 0);
            btnMcCopy.Size = new Size(460, 80);
            btnMcCopy.Style = ButtonStyle.Normal;
            btnMcCopy.TabIndex = 0;
            btnMcCopy.Text = "||設備新規登録 (既存設備の設定コピー)||";
            btnMcCopy.TextAlign = ContentAlignment.MiddleLeft;
            btnMcCopy.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnMcCopy.Click += btnMcCopy_Click;
            // 
            // panel2
            // 
            panel2.Controls.Add(btnMcAdd);
            panel2.Dock = DockStyle.Top;
            panel2.Location = new Point(10, 54);
            panel2.Name = "panel2";
            panel2.Padding = new Padding(0, 10, 0, 10);
            panel2.Size = new Size(460, 100);
            panel2.TabIndex = 10;
            // 
            // btnMcAdd
            // 
            btnMcAdd.BackgroundImage = (Image)resources.GetObject("btnMcAdd.BackgroundImage");
            btnMcAdd.BackgroundImageLayout = ImageLayout.Stretch;
            btnMcAdd.BackgroundSize = 0;
            btnMcAdd.DisabledImage = null;
            btnMcAdd.Dock = DockStyle.Fill;
            btnMcAdd.EnabledImage = null;
            btnMcAdd.FillColor = Color.Transparent;
            btnMcAdd.FillColor2 = Color.Transparent;
            btnMcAdd.Font = new Font("MS UI Gothic", 15.75f, FontStyle.Regular, GraphicsUnit.Point, 128);
            btnMcAdd.Image = Properties.Resources.AddMc_Menu;
            btnMcAdd.ImageAlign = ContentAlignment.MiddleLeft;
            btnMcAdd.Location = new Point(0, 10);
            btnMcAdd.Name = "btnMcAdd";
            btnMcAdd.Padding = new Padding(16, 0, 0, 0);
            btnMcAdd.Size = new Size(460, 80);
            btnMcAdd.Style = ButtonStyle.Normal;
            btnMcAdd.TabIndex = 0;
            btnMcAdd.Text = "||設備新規登録||";
            btnMcAdd.TextAlign = ContentAlignment.MiddleLeft;
            btnMcAdd.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnMcAdd.Click += btnMcAdd_Click;
            // 
            // linerPanel2
            // 
            linerPanel2.Controls.Add(label1);
            linerPanel2.Dock = DockStyle.Top;
            linerPanel2.Header.ForeColor = SystemColors.ControlText;
            linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel2.Header.Text = "";
            linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel2.Header.Visible = false;
            linerPanel2.Header.Width = 150;
            linerPanel2.Location = new Point(10, 10);
            linerPanel2.Name = "linerPanel2";
            linerPanel2.Size = new Size(460, 44);
            linerPanel2.TabIndex = 13;
            linerPanel2.UnderlineColor = SystemColors.ControlDark;
            linerPanel2.UnderlineVisible = false;
            // 
            // ConfigSelectCtrl
            // 
            AutoScaleMode = AutoScaleMode.None;
            Controls.Add(panel1);
            Controls.Add(panel5);
            Controls.Add(panel2);
            Controls.Add(linerPanel2);
            Font = new Font("MS UI Gothic", 12f, FontStyle.Regular, GraphicsUnit.Point, 128);
            Name = "ConfigSelectCtrl";
            Padding = new Padding(10);
            Size = new Size(480, 451);
            panel1.ResumeLayout(false);
            panel5.ResumeLayout(false);
            panel2.ResumeLayout(false);
            linerPanel2.ResumeLayout(false);
            ResumeLayout(false);
        }
    }

    internal static class SelectionConfigTypeMixin
    {
        #region メソッド
        public static System.Collections.Generic.List<SelectionConfigType> GetAll(bool withoutNone = true)
        {
            var list = EnumMixIn.GetAll<SelectionConfigType>();

            // With the default of true, None is removed, leaving only the options a user can pick.
            if (withoutNone)
                list.Remove(SelectionConfigType.None);

            return list;
        }

        public static GalleVio.LoggerSettingMode SettingMode(this SelectionConfigType type)
        {
            switch (type)
            {
                case SelectionConfigType.SelectMc:
                    {
                        return GalleVio.LoggerSettingMode.Edit;
                    }
                // Both add choices map to Add, so SettingMode alone cannot tell a plain add from
                // an add that copies.
                case SelectionConfigType.AddMc:
                case SelectionConfigType.AddMcAndCopy:
                    {
                        return GalleVio.LoggerSettingMode.Add;
                    }
                default:
                    {
                        // None, or any value not listed above, throws.
                        throw new ArgumentOutOfRangeException(nameof(type), type, null);
                    }
            }
        }
        #endregion
    }
}
