/*
 * Shows one form taken out of an MDI parent inside its own window, which is itself an MDI
 * container. The constructor saves the child's current parent and moves the child in. It then
 * subscribes Ctl_Update to several container and child events, so every change reruns Draw. Draw
 * stretches the child over the MDI client area and copies its icon, title and closability to this
 * form. The Custom1 button hands the child back to the saved parent and closes this form, and the
 * container also closes when the child closes. Event handlers are removed on detach and on a
 * normal close.
 */
using Ralvero.Common.Data;
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;


namespace Ralvero.Common.UI
{
    /// <summary>子Mdiフォームコンテナクラス。親Mdiフォームにこのフォームを追加すると、
    /// 親Mdiフォームがこのフォームのローダーとして動作する。</summary>
    /// <remarks>子Mdiフォームコンテナクラス。親Mdiフォームにこのフォームを追加すると、
    /// 親Mdiフォームがこのフォームのローダーとして動作する。</remarks>
    class MdiChildContainerForm : FixedForm
    {
        private System.ComponentModel.IContainer components = null;


        /// <summary>ctor</summary>
        /// <remarks>ctor</remarks>
        public MdiChildContainerForm() : this(null, null)
        {
        }


        /// <summary>ctor</summary>
        /// <remarks>ctor</remarks>
        public MdiChildContainerForm(Form childForm, Action mdiTabDrawAction)
        {
            // With a null child, as from the parameterless constructor, only designer setup and
            // the localized tooltip run, and no handlers are attached.
            InitializeComponent();
            this.ChangeFont();

            // This replaces the tooltip placeholder that InitializeComponent sets.
            this.Custom1BoxToolTip = ResStr(1);

            if (childForm == null) {
                return;
            }

            this.MdiClient.SetBorder(false);

            // The old parent must be read before childForm.MdiParent is reassigned below, or the
            // way back would be lost.
            PrevMdiParentForm = childForm.MdiParent;
            MdiTabDrawAction = mdiTabDrawAction;

            // The container starts at the child's size scaled by 0.9.
            this.Size = childForm.Size.Multiply(0.9f);
            this.Shown += Ctl_Update;
            this.MdiChildActivate += Ctl_Update;
            this.MdiClient.Resize += Ctl_Update;

            this.Owner = PrevMdiParentForm;

            // ３階層目以降のイベントデリゲートが全部外れないのでどうしようもない。
            childForm.CreateControlList<UserControl>(false).ForEach(delegate (UserControl ctl) {
                // User-control Load handlers are removed before the child is moved into this
                // container.
                ctl.RemoveLoadEventHandler();
            });

            childForm.MdiParent = this;
            childForm.WindowState = FormWindowState.Normal;
            childForm.FormBorderStyle = FormBorderStyle.None;
            childForm.Load += Ctl_Update;
            childForm.TextChanged += Ctl_Update;
            childForm.BackColorChanged += Ctl_Update;
            childForm.LocationChanged += Ctl_Update;
            childForm.SizeChanged += Ctl_Update;
            childForm.EnabledChanged += Ctl_Update;
            childForm.FormClosed += ChildForm_FormClosed;

            this.Draw();
        }


        public void Show(bool move)
        {
            // For a moving show, a manual start position stops Windows from placing the form, and
            // BeginMove is called before it appears.
            if (move) {
                StartPosition = FormStartPosition.Manual;
                BeginMove();
            }
            Show();
        }


        /// <summary>親Mdiフォーム</summary>
        /// <remarks>親Mdiフォーム</remarks>
        Form PrevMdiParentForm { get; }


        /// <summary>子フォームが閉じたのでコンテナフォームも閉じる。</summary>
        private void ChildForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Invoke needs a window handle, so a container whose handle was never created is left
            // alone.
            if (this.IsHandleCreated) {
                this.Invoke((Action)this.Close);
            }
        }


        /// <summary>MdiClientオブジェクト</summary>
        /// <remarks>MdiClientオブジェクト</remarks>
        MdiClient MdiClient { get => this.MdiClient(); }


        /// <summary>子フォームへのイベントは別でハンドルされているので
        /// ここでは単に再描画する。</summary>
        void Ctl_Update(object sender, EventArgs e)
        {
            Draw();
        }


        /// <summary>描画</summary>
        protected virtual void Draw()
        {
            // Only the first MDI child is handled; with none, nothing changes.
            var childForm = this.MdiChildren.FirstOrDefault();
            if (childForm == null) {
                return;
            }

            childForm.StartPosition = FormStartPosition.Manual;
            childForm.Location = new Point(0, 0);
            // The child is kept at the top-left and sized to the MDI client's client area, so it
            // fills the window as the container resizes.
            childForm.Size = MdiClient.ClientRectangle.Size;
            this.Icon = childForm.Icon;
            this.Text = childForm.Text;
            this.CloseBoxEnabled = childForm.CanClose();
        }


        /// <summary>子フォームを親フォームに戻す。</summary>
        /// <remarks>子フォームを親フォームに戻す。</remarks>
        void MdiChildContainerForm_Custom1Click(object sender, EventArgs e)
        {
            DetachChild();
        }


        /// <summary>子フォームを親フォームに戻す。</summary>
        /// <remarks>子フォームを親フォームに戻す。</remarks>
        void DetachChild()
        {
            var childForm = this.MdiChildren.FirstOrDefault();
            if (childForm == null) {
                return;
            }
            // Without a live handle on the old parent the child stays here and the container stays
            // open.
            if (PrevMdiParentForm.IsHandleCreated.Not()) {
                return;
            }

            // Handlers are removed before reparenting, so the move does not trigger Draw here or
            // close this form through ChildForm_FormClosed.
            DetachChildEvent();

            childForm.MdiParent = PrevMdiParentForm;
            // The callback lets the parent redraw its tabs once the child is back.
            MdiTabDrawAction?.Invoke();

            this.Close();
        }


        /// <summary>子フォームをコンテナから切り離すときに登録イベントを解除する。</summary>
        /// <remarks>子フォームをコンテナから切り離すときに登録イベントを解除する。</remarks>
        void DetachChildEvent()
        {
            var childForm = this.MdiChildren.FirstOrDefault();
            if (childForm == null) {
                return;
            }
            childForm.Load -= Ctl_Update;
            childForm.TextChanged -= Ctl_Update;
            childForm.BackColorChanged -= Ctl_Update;
            childForm.LocationChanged -= Ctl_Update;
            childForm.SizeChanged -= Ctl_Update;
            childForm.EnabledChanged -= Ctl_Update;
            childForm.FormClosed -= ChildForm_FormClosed;
        }


        /// <summary>コンテナが閉じた後のイベント</summary>
        /// <remarks>コンテナが閉じた後のイベント</remarks>
        void MdiChildContainerForm_FormClosed(object sender, FormClosedEventArgs e)
        {
        }

        /// <summary>コンテナが閉じる直前のイベント</summary>
        /// <remarks>コンテナが閉じる直前のイベント</remarks>
        void MdiChildContainerForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            // When the owner is closing, the handlers are left attached.
            if (e.CloseReason == CloseReason.FormOwnerClosing) { // アプリケーションが閉じるとき。
                return;
            }
            // If a closing step has already cancelled, the form stays open, so its handlers must
            // stay attached.
            if (e.Cancel) { // アプリが閉じようとして子フォームがキャンセルしたとき
                return;
            }

            // These must match the subscriptions made in the constructor, or the child and client
            // would keep calling Draw on a closed form.
            this.Shown -= Ctl_Update;
            this.MdiChildActivate -= Ctl_Update;
            this.MdiClient.Resize -= Ctl_Update;
            DetachChildEvent();
        }


        /// <summary>Mdiタブを再描画するアクション</summary>
        /// <remarks>Mdiタブを再描画するアクション</remarks>
        Action MdiTabDrawAction { get; }


        /// <summary>リソース文字列</summary>
        private static string ResStr(int no)
        {
            // Strings are looked up by this class's name plus a number.
            return Program.ResStr.Get("MdiChildContainerForm", no);
        }


        /// <summary>
        /// Only components created through the designer container are disposed here, before the
        /// base form.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }


        /// <summary>
        /// IsMdiContainer must be true for the constructor to make this form the child's MdiParent.
        /// Custom1Click is wired to the detach handler, and the title bar panel from the base form
        /// is brought to the front.
        /// </summary>
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(MdiChildContainerForm));
            this.SuspendLayout();
            // 
            // pnlTitleBar
            // 
            this.pnlTitleBar.BackColor = System.Drawing.Color.Transparent;
            this.pnlTitleBar.FillColor = System.Drawing.SystemColors.InactiveCaption;
            this.pnlTitleBar.FillColor2 = System.Drawing.SystemColors.GradientInactiveCaption;
            this.pnlTitleBar.Location = new System.Drawing.Point(3, 3);
            this.pnlTitleBar.Size = new System.Drawing.Size(794, 24);
            // 
            // MdiChildContainerForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CanMove = true;
            this.CanResize = true;
            this.ClientSize = new System.Drawing.Size(800, 550);
            this.CloseBox = true;
            this.CloseBoxEnabled = true;
            this.ControlBox = true;
            this.Custom1Box = true;
            this.Custom1BoxEnabled = true;
            this.Custom1BoxImage = ((System.Drawing.Image)(resources.GetObject("$this.Custom1BoxImage")));
            this.Custom1BoxToolTip = "||タブ化||";
            this.IsMdiContainer = true;
            this.MaximizeBox = true;
            this.MaximizeBoxEnabled = true;
            this.MinimizeBox = true;
            this.MinimizeBoxEnabled = true;
            this.MinimumSize = new System.Drawing.Size(120, 60);
            this.Name = "MdiChildContainerForm";
            this.Padding = new System.Windows.Forms.Padding(3);
            this.ShowInTaskbar = true;
            this.Custom1Click += new System.EventHandler(this.MdiChildContainerForm_Custom1Click);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MdiChildContainerForm_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.MdiChildContainerForm_FormClosed);
            this.Controls.SetChildIndex(this.pnlTitleBar, 0);
            this.ResumeLayout(false);
        }
    }
}
