/*
 * A dialog lets the user pick a day on a month calendar and an hour and minute from two drop-down
 * lists, then exposes them combined as DateTime. The day, hour and minute live in private
 * properties. An EditorFlow copies them to and from the controls when the Editor component raises
 * its ConfigToCtl and CtlToConfig events. ShowAndSelectDate opens the form inside a
 * ToolStripDropDown at the mouse and, if it closes with OK, hands the result to the caller. The
 * popup will not close while either list is open, and it disposes the form, its host and itself
 * once closed.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq.Expressions;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    // 日付+時刻選択クラス
    public class DateTimeSelectForm : DialogBase
    {

        #region Constructor

        /// <summary>
        /// Delegates with default(DateTime), so Date starts at that value's day with Hour and
        /// Minute at zero.
        /// </summary>
        public DateTimeSelectForm()
            : this(default(DateTime))
        {
        }

        public DateTimeSelectForm(DateTime date)
        {
            InitializeComponent();

            // Under the designer, everything after this line is skipped: GUI setup, resource
            // lookup and the bindings.
            if (KMLib.App.IsDesignMode) return;
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            btnNow.Text = ResStr(1); // ||現在||

            // These four handlers keep HourOpened and MinuteOpened in step with each list, so
            // CanClose can stop the hosting popup from auto-closing on a click inside an open
            // list.
            cboHour.DropDown += (_, __) => { this.HourOpened = true; };
            cboHour.DropDownClosed += (_, __) => { this.HourOpened = false; };
            cboMinute.DropDown += (_, __) => { this.MinuteOpened = true; };
            cboMinute.DropDownClosed += (_, __) => { this.MinuteOpened = false; };
            this.Flow = new EditorFlow<DateTimeSelectForm>(this);
            // Restricts the calendar to a single day and shows Date as both ends of the selection.
            this.Flow.AddConfigToCtl(() =>
            {
                this.monthCalendar.MaxSelectionCount = 1;
                this.monthCalendar.SelectionStart = Date;
                this.monthCalendar.SelectionEnd = Date;
            });

            // Only SelectionStart is read, reduced to its date part, because MaxSelectionCount of
            // 1 makes the end the same day.
            this.Flow.AddCtlToConfig(() =>
            {
                this.Date = this.monthCalendar.SelectionStart.Date;
            });

            // Each list is filled from IntMixIn.Times with ToString text before the binding for
            // that list is registered.
            Flow.Add(() => cboHour.Items.Set(IntMixIn.Times(24), x => x.ToString()));
            Flow.Add(cboHour, x => x.Hour);

            Flow.Add(() => cboMinute.Items.Set(IntMixIn.Times(60), x => x.ToString()));
            Flow.Add(cboMinute, x => x.Minute);

            // Loads the initial value into the properties and pushes it to the controls.
            Reset(date);

            if (OuterCllickIsOk) { this.DialogResult = DialogResult.OK; }
        }
        
        #endregion

        #region Properties

        /// <summary>日付</summary>
        public DateTime DateTime => Date.AddHours(Hour).AddMinutes(Minute).ClearSecond();

        /// <summary>カレンダー日付</summary>
        private DateTime Date { get; set; }

        /// <summary>時刻(時)</summary>
        private int Hour { get; set; }

        /// <summary>時刻(分)</summary>
        private int Minute { get; set; }

        #region UI Control Values

        /// <summary>
        /// Created once in the constructor and holds the registered copy steps that the editor
        /// handlers replay.
        /// </summary>
        private EditorFlow<DateTimeSelectForm> Flow { get; }

        /// <summary>時間プルダウンが開いているかどうか</summary>
        private bool HourOpened { get; set; }

        /// <summary>分プルダウンが展開しているかどうか</summary>
        private bool MinuteOpened { get; set; }
        #endregion
        #endregion

        #region Events

        /// <summary>
        /// All three blocks are docked to the top, so the height is their sum. With the designer
        /// sizes, that is the calendar's bottom plus 40 plus 25.
        /// </summary>
        private void DateSelectForm_Load(object sender, System.EventArgs e)
        {
            Width = monthCalendar.Left + monthCalendar.Width;
            Height = /* カレンダ */ monthCalendar.Top + monthCalendar.Height +
                     /* 日付選択欄 */ pnlTimeArea.Height +
                     /* ボタン欄 */ pnlButtons.Height;
            this.editor.Update(false);
        }
        
        /// <summary>
        /// 外側をクリックしたときに、OK扱いにするかどうか。
        /// </summary>
        private bool OuterCllickIsOk { get; set; }

        /// <summary>
        /// ラップしているポップアップが閉じてもいいかどうか。
        /// </summary>
        public bool CanClose => !HourOpened && !MinuteOpened;

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        /// <summary>
        /// Any hour or minute selection change goes through the editor, as a calendar date pick
        /// does below.
        /// </summary>
        private void ctl_CtlChange(object sender, EventArgs e)
        {
            this.editor.Update();
        }

        private void monthCalendar_DateSelected(object sender, DateRangeEventArgs e)
        {
            this.editor.Update();
        }

        /// <summary>
        /// Seconds are dropped when a value is split up. For example, 14:37:52 gives midnight of
        /// that day, 14 and 37, and DateTime later rebuilds 14:37.
        /// </summary>
        private void Reset(DateTime date)
        {
            Date = date.Date;
            Hour = date.Hour;
            Minute = date.Minute;
            editor.Update(false);
        }

        /// <summary>
        /// Closing raises Closed, which closes the popup and lets ShowAndSelectDate apply the
        /// value.
        /// </summary>
        private void btnOk_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        /// <summary>
        /// Takes the current time and finishes at once as OK, without further editing.
        /// </summary>
        private void btnNow_Click(object sender, EventArgs e)
        {
            Reset(DateTime.Now);
            this.DialogResult = DialogResult.OK;
            this.Close();
        }
        #endregion

        /// <summary>
        /// カレンダー選択ドロップダウンを表示して、日付を取得する。
        /// </summary>
        /// <param name="ctrl">日付をセットするコントロール</param>
        /// <param name="getAction">日付を取得するハンドラ</param>
        /// <param name="setAction">日付をセットするハンドラ</param>
        /// <param name="afterSetAction">日付をセットした後の処理</param>
        public static void ShowAndSelectDate(
            Control ctrl,
            Func<DateTime> getAction,
            Action<DateTime> setAction,
            Ralvero.Common.Action afterSetAction)
        {
            // A default value is replaced by now, so the calendar opens on today.
            var date = getAction();
            if (date.IsDefault()) date = DateTime.Now;
            var frm = new DateTimeSelectForm(date);
            // MousePosition is in screen coordinates. Show(control, x, y) expects coordinates
            // relative to ctrl, so it is converted first.
            var point = ctrl.PointToClient(Control.MousePosition);
            DateTimeSelectForm.ShowDropDown(frm, ctrl, point.X, point.Y);
            // Show does not block, so the result is applied from the Closed event. Any close
            // without OK leaves the caller's value untouched.
            frm.Closed += (_, __) =>
            {
                if (frm.DialogResult.IsOk().Not()) return;
                setAction(frm.DateTime);
                afterSetAction();
            };
        }

        /// <summary>
        /// プルダウンを作成して表示する。
        /// </summary>
        /// <param name="frm"></param>
        /// <param name="control"></param>
        /// <param name="x"></param>
        /// <param name="y"></param>
        public static void ShowDropDown(DateTimeSelectForm frm, Control control, int x, int y)
        {
            NewDropDown(frm).Show(control, x, y);
        }

        /// <summary>
        /// ドロップダウンメニューを作成する。
        /// </summary>
        /// <param name="frm">ドロップダウンとして変換するフォーム</param>
        /// <returns></returns>
        private static ToolStripDropDown NewDropDown(DateTimeSelectForm frm)
        {
            // AutoClose dismisses the popup on an outside click. Zero margin keeps the hosted form
            // flush with the edge.
            var popup = new ToolStripDropDown { AutoClose = true, Margin = Padding.Empty, BackColor = frm.BackColor };
            // A form has to stop being top-level before it can be hosted as a child control.
            frm.TopLevel = false;                          // トップレベルを解除
            frm.FormBorderStyle = FormBorderStyle.None;    // フォームの枠線を消す
            // AutoSize is off so the host keeps exactly the form's size, which the Resize handler
            // below keeps in sync.
            var host = new ToolStripControlHost(frm) { Margin = Padding.Empty, Padding = Padding.Empty, AutoSize = false, Size = frm.Size };
            popup.Items.Add(host);

            // Cancels closing while a combo list is dropped down.
            popup.Closing += (_, e) => { e.Cancel = frm.CanClose.Not(); };
            // The popup owns the form and host from here on and disposes them and itself once it has closed.
            popup.Closed += (_, e) =>
            {
                frm.Close();
                frm.Dispose();
                host.Dispose();
                popup.Dispose();
            };

            // When OK or Now closes the form, this closes the popup, and that starts the disposal
            // above.
            frm.Closed += (_, __) => { popup.Close(); };
            frm.Resize += (_, __) => { host.Size = frm.Size; };

            return popup;
        }

        /// <summary>
        /// Looks up a numbered string in the DateTimeSelectForm resource section. Number 1 is the
        /// Now button's text.
        /// </summary>
        private static String ResStr(int no) => ViewerPlugin.ResStr.Get("DateTimeSelectForm", no);

        #region Windows Form Designer generated code

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The calendar and both panels are docked Top and added in reverse order, so docking puts
        /// the calendar highest and the buttons lowest.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DateTimeSelectForm));
            this.monthCalendar = new System.Windows.Forms.MonthCalendar();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.cboMinute = new System.Windows.Forms.ComboBox();
            this.cboHour = new System.Windows.Forms.ComboBox();
            this.pnlTimeArea = new Ralvero.Common.UI.LinerPanel();
            this.pnlTime = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlButtons = new Ralvero.Common.UI.LinerPanel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.btnNow = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlTimeArea.SuspendLayout();
            this.pnlTime.SuspendLayout();
            this.pnlButtons.SuspendLayout();
            this.SuspendLayout();
            // 
            // monthCalendar
            // 
            this.monthCalendar.Dock = System.Windows.Forms.DockStyle.Top;
            this.monthCalendar.Location = new System.Drawing.Point(0, 0);
            this.monthCalendar.MinDate = new System.DateTime(2000, 1, 1, 0, 0, 0, 0);
            this.monthCalendar.Name = "monthCalendar";
            this.monthCalendar.ShowToday = false;
            this.monthCalendar.TabIndex = 0;
            this.monthCalendar.DateSelected += new System.Windows.Forms.DateRangeEventHandler(this.monthCalendar_DateSelected);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // cboMinute
            // 
            this.cboMinute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboMinute.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.cboMinute.FormattingEnabled = true;
            this.pnlTime.SetHorizontalDock(this.cboMinute, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.cboMinute.Location = new System.Drawing.Point(79, 6);
            this.cboMinute.Name = "cboMinute";
            this.cboMinute.Size = new System.Drawing.Size(50, 20);
            this.cboMinute.TabIndex = 2;
            this.pnlTime.SetVerticalDock(this.cboMinute, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.cboMinute.SelectedValueChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // cboHour
            // 
            this.cboHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboHour.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.cboHour.FormattingEnabled = true;
            this.pnlTime.SetHorizontalDock(this.cboHour, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboHour.Location = new System.Drawing.Point(0, 6);
            this.cboHour.Name = "cboHour";
            this.cboHour.Size = new System.Drawing.Size(50, 20);
            this.cboHour.TabIndex = 2;
            this.pnlTime.SetVerticalDock(this.cboHour, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.cboHour.SelectedValueChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlTimeArea
            // 
            this.pnlTimeArea.Controls.Add(this.pnlTime);
            this.pnlTimeArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTimeArea.Header.FontSize = 0F;
            this.pnlTimeArea.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTimeArea.Header.Padding = new System.Windows.Forms.Padding(0);
            this.pnlTimeArea.Header.Text = "";
            this.pnlTimeArea.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTimeArea.Header.Visible = false;
            this.pnlTimeArea.Header.Width = 150;
            this.pnlTimeArea.Location = new System.Drawing.Point(0, 161);
            this.pnlTimeArea.Name = "pnlTimeArea";
            this.pnlTimeArea.Size = new System.Drawing.Size(199, 40);
            this.pnlTimeArea.TabIndex = 40;
            this.pnlTimeArea.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTimeArea.UnderlineVisible = false;
            // 
            // pnlTime
            // 
            this.pnlTime.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlTime.Controls.Add(this.cboMinute);
            this.pnlTime.Controls.Add(this.label1);
            this.pnlTime.Controls.Add(this.cboHour);
            this.pnlTime.Header.FontSize = 0F;
            this.pnlTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTime.Header.Padding = new System.Windows.Forms.Padding(0);
            this.pnlTime.Header.Text = "";
            this.pnlTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTime.Header.Visible = false;
            this.pnlTime.Header.Width = 150;
            this.pnlTimeArea.SetHorizontalDock(this.pnlTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.pnlTime.Location = new System.Drawing.Point(35, 0);
            this.pnlTime.Name = "pnlTime";
            this.pnlTime.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlTime.Size = new System.Drawing.Size(129, 34);
            this.pnlTime.TabIndex = 41;
            this.pnlTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTime.UnderlineVisible = true;
            this.pnlTimeArea.SetVerticalDock(this.pnlTime, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTime.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.label1.Location = new System.Drawing.Point(54, 9);
            this.label1.Name = "label1";
            this.label1.Padding = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.label1.Size = new System.Drawing.Size(21, 15);
            this.label1.TabIndex = 32;
            this.label1.Text = ":";
            this.label1.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.pnlTime.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // pnlButtons
            // 
            this.pnlButtons.Controls.Add(this.btnOk);
            this.pnlButtons.Controls.Add(this.btnNow);
            this.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlButtons.Header.FontSize = 0F;
            this.pnlButtons.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlButtons.Header.Padding = new System.Windows.Forms.Padding(0);
            this.pnlButtons.Header.Text = "";
            this.pnlButtons.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlButtons.Header.Visible = false;
            this.pnlButtons.Header.Width = 150;
            this.pnlButtons.Location = new System.Drawing.Point(0, 201);
            this.pnlButtons.Name = "pnlButtons";
            this.pnlButtons.Size = new System.Drawing.Size(199, 25);
            this.pnlButtons.TabIndex = 43;
            this.pnlButtons.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlButtons.UnderlineVisible = false;
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = Ralvero.Common.UI.ButtonBackgroundSizes.UseComponent;
            this.btnOk.DisabledImage = null;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlButtons.SetHorizontalDock(this.btnOk, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnOk.Location = new System.Drawing.Point(117, 0);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(82, 25);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Flat;
            this.btnOk.TabIndex = 45;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.pnlButtons.SetVerticalDock(this.btnOk, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // btnNow
            // 
            this.btnNow.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNow.BackgroundImage")));
            this.btnNow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNow.BackgroundSize = Ralvero.Common.UI.ButtonBackgroundSizes.UseComponent;
            this.btnNow.DisabledImage = null;
            this.btnNow.EnabledImage = null;
            this.btnNow.FillColor = System.Drawing.Color.Transparent;
            this.btnNow.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlButtons.SetHorizontalDock(this.btnNow, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnNow.Location = new System.Drawing.Point(0, 0);
            this.btnNow.Name = "btnNow";
            this.btnNow.Size = new System.Drawing.Size(82, 25);
            this.btnNow.Style = Ralvero.Common.UI.ButtonStyle.Flat;
            this.btnNow.TabIndex = 44;
            this.btnNow.Text = "||現在||";
            this.btnNow.UseVisualStyleBackColor = true;
            this.pnlButtons.SetVerticalDock(this.btnNow, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnNow.Click += new System.EventHandler(this.btnNow_Click);
            // 
            // DateTimeSelectForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.ClientSize = new System.Drawing.Size(199, 250);
            this.Controls.Add(this.pnlButtons);
            this.Controls.Add(this.pnlTimeArea);
            this.Controls.Add(this.monthCalendar);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "DateTimeSelectForm";
            this.Text = "DateSelectForm";
            this.Load += new System.EventHandler(this.DateSelectForm_Load);
            this.pnlTimeArea.ResumeLayout(false);
            this.pnlTime.ResumeLayout(false);
            this.pnlTime.PerformLayout();
            this.pnlButtons.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private MonthCalendar monthCalendar;
        /// <summary>
        /// The editor is created with the components container, so Dispose releases it along with
        /// the other components.
        /// </summary>
        private Editor editor;
        private ComboBox cboMinute;
        private ComboBox cboHour;
        private LinerPanel pnlTimeArea;
        private Label label1;
        private LinerPanel pnlTime;
        private LinerPanel pnlButtons;
        private KmButton btnNow;
        private KmButton btnOk;

    }
}

namespace Ralvero.Common.UI
{
    /// <summary>The background sizes of a button (ButtonEx.BackgroundSize)</summary>
    static class ButtonBackgroundSizes
    {
        /// <summary>
        /// The designer code assigns this value to the BackgroundSize of both buttons.
        /// </summary>
        public const int UseComponent = 0;
    }
}
