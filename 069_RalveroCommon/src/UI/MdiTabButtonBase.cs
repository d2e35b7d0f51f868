/*
 * Provides a tab-button user control for a tabbed multi-window host, turning context-menu choices
 * and mouse gestures into events that the owner handles. The property setters store a new value
 * and call Draw only when it differs, and the base Draw keeps the context menu's enabled, visible
 * and checked states in step with those flags. Mouse handlers attached through
 * SetClickableControls share MouseDownFlag and ButtonDragPosition to follow one left-button press
 * across MouseDown, MouseMove and MouseUp. Pinned state lives on the child form, held through a
 * weak reference, rather than on the button.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    [TypeConverterAttribute(typeof(CommentPropertyConverter))]
    public class MdiTabButtonBase : UserControl
    {
        private string _Text = "";
        private bool _CanClose = true;
        private bool _IsFormMaximum = true;
        /// <summary>
        /// Set by a left press on a registered control. Cleared on release, when a move finds the
        /// left button no longer held, or just before the drag-out event is raised.
        /// </summary>
        private bool MouseDownFlag = false;

        private System.ComponentModel.IContainer components;
        protected System.Windows.Forms.ToolTip toolTip;
        private System.Windows.Forms.ToolStripMenuItem menuClose;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem menuCloseOther;
        private System.Windows.Forms.ToolStripMenuItem menuCloseLeftAll;
        private System.Windows.Forms.ToolStripMenuItem menuCloseRightAll;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripMenuItem menuWindow;
        private System.Windows.Forms.ToolStripMenuItem menuMaximum;
        private System.Windows.Forms.ToolStripMenuItem menuWindowCenter;
        private System.Windows.Forms.ToolStripMenuItem menuWindowRight;
        private System.Windows.Forms.ToolStripMenuItem menuWindowLeft;
        private System.Windows.Forms.ToolStripMenuItem menuWindowTop;
        private System.Windows.Forms.ToolStripMenuItem menuWindowBottom;
        protected System.Windows.Forms.ContextMenuStrip menu;
        private System.Windows.Forms.ToolStripMenuItem menuExternalWindow;
        private System.Windows.Forms.ToolStripSeparator toolStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem menuMoveRight;
        private System.Windows.Forms.ToolStripMenuItem menuMoveLeft;
        private System.Windows.Forms.ToolStripMenuItem menuPinned;

        /// <summary>閉じるクリック</summary>
        public event EventHandler CloseClick = (a, b) => { };
        /// <summary>他のタブを閉じるクリック</summary>
        public event EventHandler OtherCloseClick = (a, b) => { };
        /// <summary>左のタブを閉じるクリック</summary>
        public event EventHandler LeftCloseClick = (a, b) => { };
        /// <summary>右のタブを閉じるクリック</summary>
        public event EventHandler RightCloseClick = (a, b) => { };
        /// <summary>ウィンドウイベント</summary>
        public event EventHandler<EventArgs<Way5>> WindowClick = (a, b) => { };
        /// <summary>最大化クリック</summary>
        public event EventHandler MaximumClick = (a, b) => { };
        /// <summary>外部ウィンドウ化イベント</summary>
        public event EventHandler ExternalWindowClick = (a, b) => { };
        /// <summary>ドラッグによる外部ウインドウ化</summary>
        public event EventHandler ExternalWindowingByDrag = (a, b) => { };

        /// <summary>タブ移動イベント</summary>
        public event EventHandler<EventArgs<int>> ButtonMove = (a, b) => { };
        /// <summary>ドラッグ操作中</summary>
        public event EventHandler ButtonDrag = (a, b) => { };
        /// <summary>ドラッグ操作完了</summary>
        public event EventHandler ButtonDragEnd = (a, b) => { };

        /// <summary>
        /// The menu items only exist after InitializeComponent, so the resource texts (indexes 0 to
        /// 14) must be assigned after it. They replace the texts set by the designer code.
        /// </summary>
        public MdiTabButtonBase()
        {
            InitializeComponent();

            menuClose.Text = ResStr(0);
            menuCloseOther.Text = ResStr(1);
            menuCloseLeftAll.Text = ResStr(2);
            menuCloseRightAll.Text = ResStr(3);
            menuWindow.Text = ResStr(4);
            menuMaximum.Text = ResStr(5);
            menuWindowCenter.Text = ResStr(6);
            menuWindowRight.Text = ResStr(7);
            menuWindowLeft.Text = ResStr(8);
            menuWindowTop.Text = ResStr(9);
            menuWindowBottom.Text = ResStr(10);
            menuExternalWindow.Text = ResStr(11);
            menuMoveRight.Text = ResStr(12);
            menuMoveLeft.Text = ResStr(13);
            menuPinned.Text = ResStr(14);
            // _Icon already starts as null, so this setter returns early and does not call Draw.
            Icon = null;
            // Together these styles make the control do all painting itself in WM_PAINT through an
            // off-screen buffer, which reduces flicker.
            this.SetStyle(ControlStyles.DoubleBuffer, true);
            this.SetStyle(ControlStyles.UserPaint, true);
            this.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
        }

        /// <summary>
        /// Called from every changing property setter and from Resize. The base version only syncs
        /// the menu: Close is disabled when CanClose is false, Maximize shows only while the form
        /// is not maximized, and the pin item follows CanPinned and IsPinned. Derived classes can
        /// override it.
        /// </summary>
        internal protected virtual void Draw()
        {
            menuClose.Enabled = CanClose;
            menuWindow.Visible = ExternalWindowEnabled.Not();
            menuExternalWindow.Visible = ExternalWindowEnabled;
            menuMaximum.Visible = !IsFormMaximum;
            menuPinned.Visible = CanPinned;
            menuPinned.Checked = IsPinned;
        }

        private void MdiTabButton_Resize(object sender, EventArgs e)
        {
            Draw();
        }

        /// <summary>テキスト取得・設定</summary>
        public string Text
        {
            get { return _Text; }
            set
            {
                // Skipping equal values avoids a redundant Draw. The string comparison is ordinal.
                if (_Text == value) { return; }
                _Text = value;
                Draw();
            }
        }

        /// <summary>選択状態</summary>
        public bool IsSelected
        {
            get { return _IsSelected; }
            set
            {
                if (_IsSelected == value) { return; }
                _IsSelected = value;
                Draw();
            }
        }
        private bool _IsSelected { get; set; } = false;

        /// <summary>ボタン背景色</summary>
        public Color ButtonBackColor
        {
            get { return _ButtonBackColor; }
            set
            {
                if (_ButtonBackColor == value) { return; }
                _ButtonBackColor = value;
                Draw();
            }
        }
        private Color _ButtonBackColor { get; set; } = Color.Empty;

        /// <summary>アイコン</summary>
        private Icon _Icon { get; set; } = null;

        /// <summary>×ボタン表示有効/無効</summary>
        public bool CanClose
        {
            get { return _CanClose; }
            set
            {
                if (_CanClose == value) { return; }
                _CanClose = value;
                Draw();
            }
        }

        /// <summary>
        /// Unlike the other flags, this setter does not call Draw. A change only reaches the menu's
        /// Window and External-window items at the next Resize or changing property.
        /// </summary>
        internal bool ExternalWindowEnabled { get; set; }

        /// <summary>フォーム最大化有効/無効</summary>
        public bool IsFormMaximum
        {
            get { return _IsFormMaximum; }
            set
            {
                if (_IsFormMaximum == value) { return; }
                _IsFormMaximum = value;
                Draw();
            }
        }

        protected void OnCloseClick()
        {
            CloseClick(this, EventArgs.Empty);
        }

        /// <summary>
        /// Only top-level items reach this handler. Clicks on the Window submenu arrive through
        /// menuWindow_DropDownItemClicked instead. Items not matched here, such as separators, Move
        /// and Pin, raise nothing from this method; Move and Pin have their own Click handlers.
        /// </summary>
        private void menu_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            if (e.ClickedItem == menuClose)
            {
                CloseClick(this, EventArgs.Empty);
            }
            if (e.ClickedItem == menuCloseOther)
            {
                OtherCloseClick(this, EventArgs.Empty);
            }
            if (e.ClickedItem == menuCloseLeftAll)
            {
                LeftCloseClick(this, EventArgs.Empty);
            }
            if (e.ClickedItem == menuCloseRightAll)
            {
                RightCloseClick(this, EventArgs.Empty);
            }
            if (e.ClickedItem == menuExternalWindow)
            {
                ExternalWindowClick(this, EventArgs.Empty);
            }
            if (e.ClickedItem == menuMaximum)
            {
                MaximumClick(this, EventArgs.Empty);
            }
        }
        /// <summary>アイコン取得・設定</summary>
        public Icon Icon
        {
            get { return _Icon; }
            set
            {
                if (_Icon == value) { return; }
                _Icon = value;
                this.Draw();
            }
        }

        /// <summary>
        /// Looks up text in the "MdiTabButton" section by index. The constructor uses indexes 0 to
        /// 14 in menu order.
        /// </summary>
        private static String ResStr(int no)
        {
            return Program.ResStr.Get("MdiTabButton", no);
        }

        /// <summary>
        /// Maps each of the five docking items to its Way5 value and raises WindowClick with it.
        /// The owner decides where the window goes.
        /// </summary>
        private void menuWindow_DropDownItemClicked(object sender, System.Windows.Forms.ToolStripItemClickedEventArgs e)
        {
            if (e.ClickedItem == this.menuWindowCenter)
            {
                this.WindowClick(this, new EventArgs<Way5>(Way5.Center));
            }
            if (e.ClickedItem == this.menuWindowLeft)
            {
                this.WindowClick(this, new EventArgs<Way5>(Way5.Left));
            }
            if (e.ClickedItem == this.menuWindowRight)
            {
                this.WindowClick(this, new EventArgs<Way5>(Way5.Right));
            }
            if (e.ClickedItem == this.menuWindowTop)
            {
                this.WindowClick(this, new EventArgs<Way5>(Way5.Top));
            }
            if (e.ClickedItem == this.menuWindowBottom)
            {
                this.WindowClick(this, new EventArgs<Way5>(Way5.Bottom));
            }
        }
        /// <summary>
        /// Screen coordinates from Cursor.Position. It is overwritten on each tracked move and
        /// reset to (0,0) on release.
        /// </summary>
        private Point ButtonDragPosition { get; set; }

        /// <summary>
        /// ボタン上のクリック可能なコントロールを指定します。
        /// </summary>
        /// <param name="controls"></param>
        public void SetClickableControls(System.Collections.Generic.IList<System.Windows.Forms.Control> controls)
        {
            foreach (var con in controls)
            {
                con.MouseDown += Control_MouseDown;
                con.MouseUp += Control_MouseUp;
                con.MouseMove += Control_MouseMove;
                con.Click += Control_Click;
            }
        }
        private void Control_Click(object sender, EventArgs e)
        {
            this.OnClick(e);
        }
        private void Control_MouseDown(object sender, MouseEventArgs e)
        {
            // Presses without the left button are ignored, so a right click for the menu never
            // starts tracking.
            if (!e.Button.AllBitOn(System.Windows.Forms.MouseButtons.Left)) { return; }

            MouseDownFlag = true;
            ButtonDragPosition = System.Windows.Forms.Cursor.Position;
        }
        private void Control_MouseUp(object sender, MouseEventArgs e)
        {
            if (!e.Button.AllBitOn(System.Windows.Forms.MouseButtons.Left)) { return; }
            if (!MouseDownFlag) { return; }

            // MouseMove overwrites ButtonDragPosition on each step, so this distance is measured
            // from the last move, not from the press. Example: a drag ends with a move at (300,10)
            // and a release at (302,10). The distance is 2, which is under 5, so ButtonDragEnd is
            // raised.
            if (Math.Abs(Cursor.Position.GetDistance(ButtonDragPosition)) < 5)
            {
                this.ButtonDragEnd(this, EventArgs.Empty);
            }

            // Resetting here ensures a later MouseUp without a fresh press returns early.
            MouseDownFlag = false;
            ButtonDragPosition = default(Point);
        }
        private void Control_MouseMove(object sender, MouseEventArgs e)
        {
            // Reads the live button state rather than the event args. If the button was released
            // where no MouseUp reached us, tracking still ends here.
            if (!System.Windows.Forms.Control.MouseButtons.AllBitOn(System.Windows.Forms.MouseButtons.Left))
            {
                MouseDownFlag = false;
            }
            if (!MouseDownFlag) { return; }

            // マウスの位置
            var cur = System.Windows.Forms.Cursor.Position;

            // The finally block records the current cursor position even when a check below
            // returns early.
            try
            {
                // ドラッグ中
                this.ButtonDrag(this, EventArgs.Empty);

                // 外部ウィンドウ化
                if (!ExternalWindowEnabled) { return; }

                // ボタン上
                var btum = this.PointToScreen(new Point(0, 0));
                // Screen corners of the button. Example: with the top at Y=100 and the bottom at
                // Y=130, any cursor Y in roughly 50..180 counts as still on the tab row, so no
                // external windowing happens.
                var btup = this.PointToScreen(new Point(this.Width, this.Height));
                if (cur.Y.IsBetween(btum.Y - 50, btup.Y + 50)) { return; }

                // 到達距離
                if (Math.Abs(cur.GetDistance(ButtonDragPosition)) >= 5) { return; }

                // ドラッグを中止して、ドラッグによる外部ウインドウ化イベントを発行
                MouseDownFlag = false;

                // This is reached only when external windowing is enabled, the cursor is outside
                // the vertical band, and it moved less than 5 since the previous move event.
                // Clearing MouseDownFlag first means the event fires at most once per press.
                this.ExternalWindowingByDrag(this, EventArgs.Empty);
            }
            finally
            {
                // The next move or release is measured against this point.
                ButtonDragPosition = cur;
            }
        }

        /// <summary>
        /// +1 and -1 are relative offsets. The owner decides how to apply them to the tab order.
        /// </summary>
        private void menuMoveRight_Click(object sender, EventArgs e)
        {
            ButtonMove(this, new EventArgs<int>(1));
        }

        private void menuMoveLeft_Click(object sender, EventArgs e)
        {
            ButtonMove(this, new EventArgs<int>(-1));
        }

        private bool _CanPinned { get; set; }
        /// <summary>
        /// Controls only whether the pin item is visible, once Draw runs.
        /// </summary>
        internal bool CanPinned
        {
            get { return _CanPinned; }
            set
            {
                Property.Set(CanPinned, value, _ => _CanPinned = _, Draw);
            }
        }
        /// <summary>
        /// The value is read from and written to the child form. With no child form, or one already
        /// collected, the getter returns false and the setter stores nothing, so the pin toggle has
        /// no effect.
        /// </summary>
        public bool IsPinned
        {
            get { return GetPinned(ChildForm); }
            set
            {
                Property.Set(IsPinned, value, _ => SetPinned(ChildForm, _), Draw);
            }
        }
        /// <summary>
        /// A form that never had the value set reads as not pinned.
        /// </summary>
        internal static bool GetPinned(Form form)
        {
            if (form == null) { return false; }
            return form.GetExtensionValue<bool>("IsPinned", false);
        }
        internal static void SetPinned(Form form, bool pinned)
        {
            if (form == null) { return; }
            form.SetExtensionValue<bool>("IsPinned", pinned);
        }

        private void menuPinned_Click(object sender, EventArgs e)
        {
            this.IsPinned = !this.IsPinned;
        }

        private WeakReference _ChildForm { get; set; }
        /// <summary>
        /// The weak reference keeps the button from holding the form alive. After the form is
        /// collected, or after assigning null, this returns null.
        /// </summary>
        internal Form ChildForm
        {
            get { return _ChildForm?.Target as Form; }
            set
            {
                _ChildForm = new WeakReference(value);
            }
        }

        /// <summary>
        /// toolTip and menu were created with components as their container, so disposing
        /// components also disposes them. The menu disposes its own items.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the context menu tree and wires ItemClicked on the menu, DropDownItemClicked on
        /// the Window item, Click on Move and Pin, and Resize to Draw. The Text values set here are
        /// replaced by the constructor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.menu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.menuClose = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.menuCloseOther = new System.Windows.Forms.ToolStripMenuItem();
            this.menuCloseLeftAll = new System.Windows.Forms.ToolStripMenuItem();
            this.menuCloseRightAll = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.menuWindow = new System.Windows.Forms.ToolStripMenuItem();
            this.menuWindowCenter = new System.Windows.Forms.ToolStripMenuItem();
            this.menuWindowRight = new System.Windows.Forms.ToolStripMenuItem();
            this.menuWindowLeft = new System.Windows.Forms.ToolStripMenuItem();
            this.menuWindowTop = new System.Windows.Forms.ToolStripMenuItem();
            this.menuWindowBottom = new System.Windows.Forms.ToolStripMenuItem();
            this.menuExternalWindow = new System.Windows.Forms.ToolStripMenuItem();
            this.menuMaximum = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem1 = new System.Windows.Forms.ToolStripSeparator();
            this.menuMoveRight = new System.Windows.Forms.ToolStripMenuItem();
            this.menuMoveLeft = new System.Windows.Forms.ToolStripMenuItem();
            this.menuPinned = new System.Windows.Forms.ToolStripMenuItem();
            this.menu.SuspendLayout();
            this.SuspendLayout();
            // 
            // toolTip
            // 
            this.toolTip.BackColor = System.Drawing.SystemColors.Control;
            // 
            // menu
            // 
            this.menu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuClose,
            this.toolStripSeparator1,
            this.menuCloseOther,
            this.menuCloseLeftAll,
            this.menuCloseRightAll,
            this.toolStripSeparator2,
            this.menuWindow,
            this.menuExternalWindow,
            this.menuMaximum,
            this.toolStripMenuItem1,
            this.menuMoveRight,
            this.menuMoveLeft,
            this.menuPinned});
            this.menu.Name = "menu";
            this.menu.Size = new System.Drawing.Size(241, 264);
            this.menu.ItemClicked += new System.Windows.Forms.ToolStripItemClickedEventHandler(this.menu_ItemClicked);
            // 
            // menuClose
            // 
            this.menuClose.Name = "menuClose";
            this.menuClose.Size = new System.Drawing.Size(240, 22);
            this.menuClose.Text = "||このタブを閉じる||";
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(237, 6);
            // 
            // menuCloseOther
            // 
            this.menuCloseOther.Name = "menuCloseOther";
            this.menuCloseOther.Size = new System.Drawing.Size(240, 22);
            this.menuCloseOther.Text = "||このタブ以外を全て閉じる||";
            // 
            // menuCloseLeftAll
            // 
            this.menuCloseLeftAll.Name = "menuCloseLeftAll";
            this.menuCloseLeftAll.Size = new System.Drawing.Size(240, 22);
            this.menuCloseLeftAll.Text = "||左のタブを全て閉じる||";
            // 
            // menuCloseRightAll
            // 
            this.menuCloseRightAll.Name = "menuCloseRightAll";
            this.menuCloseRightAll.Size = new System.Drawing.Size(240, 22);
            this.menuCloseRightAll.Text = "||右のタブを全て閉じる||";
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(237, 6);
            // 
            // menuWindow
            // 
            this.menuWindow.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuWindowCenter,
            this.menuWindowRight,
            this.menuWindowLeft,
            this.menuWindowTop,
            this.menuWindowBottom});
            this.menuWindow.Name = "menuWindow";
            this.menuWindow.Size = new System.Drawing.Size(240, 22);
            this.menuWindow.Text = "||ウィンドウ化||";
            this.menuWindow.DropDownItemClicked += new System.Windows.Forms.ToolStripItemClickedEventHandler(this.menuWindow_DropDownItemClicked);
            // 
            // menuWindowCenter
            // 
            this.menuWindowCenter.Name = "menuWindowCenter";
            this.menuWindowCenter.Size = new System.Drawing.Size(164, 22);
            this.menuWindowCenter.Text = "||中央に表示||";
            // 
            // menuWindowRight
            // 
            this.menuWindowRight.Name = "menuWindowRight";
            this.menuWindowRight.Size = new System.Drawing.Size(164, 22);
            this.menuWindowRight.Text = "||右に表示||";
            // 
            // menuWindowLeft
            // 
            this.menuWindowLeft.Name = "menuWindowLeft";
            this.menuWindowLeft.Size = new System.Drawing.Size(164, 22);
            this.menuWindowLeft.Text = "||左に表示||";
            // 
            // menuWindowTop
            // 
            this.menuWindowTop.Name = "menuWindowTop";
            this.menuWindowTop.Size = new System.Drawing.Size(164, 22);
            this.menuWindowTop.Text = "||上に表示||";
            // 
            // menuWindowBottom
            // 
            this.menuWindowBottom.Name = "menuWindowBottom";
            this.menuWindowBottom.Size = new System.Drawing.Size(164, 22);
            this.menuWindowBottom.Text = "||下に表示||";
            // 
            // menuExternalWindow
            // 
            this.menuExternalWindow.Name = "menuExternalWindow";
            this.menuExternalWindow.Size = new System.Drawing.Size(240, 22);
            this.menuExternalWindow.Text = "||外部ウィンドウ化||";
            // 
            // menuMaximum
            // 
            this.menuMaximum.Name = "menuMaximum";
            this.menuMaximum.Size = new System.Drawing.Size(240, 22);
            this.menuMaximum.Text = "||最大化||";
            // 
            // toolStripMenuItem1
            // 
            this.toolStripMenuItem1.Name = "toolStripMenuItem1";
            this.toolStripMenuItem1.Size = new System.Drawing.Size(237, 6);
            // 
            // menuMoveRight
            // 
            this.menuMoveRight.Name = "menuMoveRight";
            this.menuMoveRight.Size = new System.Drawing.Size(240, 22);
            this.menuMoveRight.Text = "||このタブを右へ移動||";
            this.menuMoveRight.Click += new System.EventHandler(this.menuMoveRight_Click);
            // 
            // menuMoveLeft
            // 
            this.menuMoveLeft.Name = "menuMoveLeft";
            this.menuMoveLeft.Size = new System.Drawing.Size(240, 22);
            this.menuMoveLeft.Text = "||このタブを左へ移動||";
            this.menuMoveLeft.Click += new System.EventHandler(this.menuMoveLeft_Click);
            // 
            // menuPinned
            // 
            this.menuPinned.Name = "menuPinned";
            this.menuPinned.Size = new System.Drawing.Size(240, 22);
            this.menuPinned.Text = "||タブを固定する||";
            this.menuPinned.Click += new System.EventHandler(this.menuPinned_Click);
            // 
            // MdiTabButtonBase
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "MdiTabButtonBase";
            this.Size = new System.Drawing.Size(200, 100);
            this.Resize += new System.EventHandler(this.MdiTabButton_Resize);
            this.menu.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
