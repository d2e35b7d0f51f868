/*
 * Mirrors the MDI children of the hosting form as a row of tab buttons of the generic button type
 * and lets the user activate, close, pin, reorder, tile and detach them. Load hooks the parent
 * form, its MdiClient and each child so that nearly every change ends in Draw, which reconciles
 * the ordered _MdiChildren list with the parent's children and rebinds button n to child n. Button
 * handlers map a sender back to a form by its index in Btns, so Btns and _MdiChildren must stay
 * index-aligned; each reorder or close is followed by Draw. Detached children live in
 * MdiChildContainerForm windows held through weak references and are merged into the public child
 * queries.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    [TypeConverter(typeof(CommentPropertyConverter))]
	public partial class MdiTabBase<TMdiTabButton> : UserControl
		where TMdiTabButton : MdiTabButtonBase, new()

	{
		private bool _UseButtonBackColor = false;
		private bool _UseIcon = false;
		public MdiTabBase()
		{
			// InitializeComponent builds the panel tree; the style flags afterwards make the
			// control paint itself through a double buffer.
			InitializeComponent();

			this.SetStyle(ControlStyles.DoubleBuffer, true);
			this.SetStyle(ControlStyles.UserPaint, true);
			this.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
		}

		private bool NextToActiveForm { get; set; }

        private void MdiTab_Load(object sender, EventArgs e)
		{
            // Without a form or an MdiClient nothing is hooked, and Draw bails out on the same
            // checks, so the strip stays empty.
            if (ParentForm == null)
            {
                return;
            }

            if (MdiClient == null)
            {
                return;
            }

			// Shown and MdiChildActivate trigger a redraw, which refreshes which button is marked
			// selected.
			ParentForm.Shown += Ctl_Update;
			ParentForm.MdiChildActivate += Ctl_Update;

			MdiClient.ControlAdded += MdiClient_ControlAdded;
			MdiClient.ControlRemoved += MdiClient_ControlRemoved;
			MdiClient.Resize += Ctl_Update;

			// Children that existed before Load never raise ControlAdded, so they are attached
			// here instead.
			foreach (Form frm in ParentForm.MdiChildren)
			{
                AttachMdiChildEvent(frm);
			}
        }

        private List<MdiChildContainerForm> ExternalWindowForms
        {
            get
            {
                // Rebuilt on every access: references whose target was collected, or whose window
                // has no handle (such as a closed one), are skipped.
                List<MdiChildContainerForm> LS = new List<MdiChildContainerForm>();

                foreach (WeakReference refFrm in ExternalWindowRefs)
                {
                    MdiChildContainerForm frm = refFrm.Target as MdiChildContainerForm;

                    if (frm != null && frm.IsHandleCreated)
                    {
                        LS.Add(frm);
                    }
                }

				return LS;
            }
        }

        public Form[] ExternalWindowMdiChildren
        {
            get
            {
				return ExternalWindowForms.SelectMany(x => x.MdiChildren).ToArray();
            }
        }

        public Form[] MdiChildren
        {
            get
            {
				// Tab-strip children come first in tab order, then detached ones; GetMdiChild and
				// ActivateMdiChild pick the first match in this order.
				return
					_MdiChildren
					.Concat(ExternalWindowMdiChildren)
					.ToArray();
            }
        }

		public List<TForm> GetMdiChildren<TForm>() where TForm : Form
		{
			List<TForm> LS = new List<TForm>();

			foreach(Form frm in MdiChildren)
			{
				TForm tfrm = frm as TForm;

				if(tfrm != null)
				{
					LS.Add(tfrm);
				}
			}

			return LS;
		}

		public TForm GetMdiChild<TForm>() where TForm : Form
		{
			// Returns null when no child is of type TForm.
			return GetMdiChildren<TForm>().FirstOrDefault();
		}

		public bool HasMdiChild<TForm>() where TForm : Form
        {
			foreach(Form frm in MdiChildren)
            {
				if(frm is TForm)
                {
					return true;
                }
            }

			return false;
        }

		private readonly List<TMdiTabButton> Btns = new List<TMdiTabButton>();

		public Color MovingGuideColor { get; set; } = Color.FromArgb(64, 64, 64);
		public bool ExternalWindowEnabled { get; set; }
		public bool CanPinned { get; set; }

		private readonly List<Form> _MdiChildren = new List<Form>();
        private readonly List<WeakReference> ExternalWindowRefs = new List<WeakReference>();

        public event EventHandler<MdiTabExternalWindowEventArgs> ExternalWindowAdded = (a, b) => { };
		public event EventHandler<MdiTabExternalWindowEventArgs> ExternalWindowActivated = (a, b) => { };
		public event EventHandler<MdiTabExternalWindowEventArgs> ExternalWindowDeactivated = (a, b) => { };
        public event EventHandler<MdiTabExternalWindowEventArgs> ExternalWindowClosed = (a, b) => { };

        public event EventHandler<MdiTabEventArgs> TabClicked = (a, b) => { };

		protected override void OnParentChanged(EventArgs e)
		{
			base.OnParentChanged(e);

			// ParentForm can be null here when the control has no form ancestor, so the
			// subscriptions run inside Skin.ExceptionIgnore.
			Skin.ExceptionIgnore(() =>
			{
				ParentForm.FormClosing += ParentForm_FormClosing;
				ParentForm.FormClosed += ParentForm_FormClosed;
			});
		}

        private void ParentForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Any detached window still open when the main form has closed is closed as well.
            foreach (MdiChildContainerForm frm in ExternalWindowForms)
            {
                frm.Close();
            }
        }

        private void ParentForm_FormClosing(object sender, FormClosingEventArgs e)
        {
			// Another handler already cancelled the close, so the detached windows are left alone.
			if(e.Cancel)
            {
				return;
            }

            // Detached windows whose close box is disabled are skipped; for the others, if the
            // window still has a handle after Close, its closing was refused, so the main form's
            // close is cancelled and the loop stops.
            foreach (MdiChildContainerForm frm in ExternalWindowForms)
			{
				if(frm.CloseBoxEnabled.Not())
                {
					continue;
                }

                frm.Close();

                if(frm.IsHandleCreated)
                {
					e.Cancel = true;
					return;
                }
			}
        }

        private void MdiClient_ControlRemoved(object sender, ControlEventArgs e)
		{
			(e.Control as Form).Load -= Ctl_Update;
			(e.Control as Form).TextChanged -= Ctl_Update;
			(e.Control as Form).BackColorChanged -= Ctl_Update;
			(e.Control as Form).LocationChanged -= Ctl_Update;
			(e.Control as Form).SizeChanged -= Ctl_Update;
            (e.Control as Form).EnabledChanged -= Ctl_Update;

            // The redraw drops the removed form from _MdiChildren and removes the surplus button.
            Draw();
		}

		private void MdiClient_ControlAdded(object sender, ControlEventArgs e)
		{
            // Called for each new control in the MdiClient.
            AttachMdiChildEvent(e.Control as Form);
		}

        private void AttachMdiChildEvent(Form frm)
        {
            // Borderless is used as the marker for a child shown maximized inside the tab area:
            // Draw stretches such forms over the MdiClient and reports them through IsFormMaximum.
            frm.MdiParent = ParentForm;
            frm.WindowState = FormWindowState.Normal;
            frm.FormBorderStyle = FormBorderStyle.None;

            // Each of these events redraws so tab text, color, enabled state and layout follow the
            // form.
            frm.Load += Ctl_Update;
            frm.TextChanged += Ctl_Update;
            frm.BackColorChanged += Ctl_Update;
            frm.LocationChanged += Ctl_Update;
            frm.SizeChanged += Ctl_Update;
            frm.EnabledChanged += Ctl_Update;
        }

        private void Ctl_Update(object sender, EventArgs e)
		{
			Draw();
		}

		private void Ctl_Update(object sender, ControlEventArgs e)
		{
			// Separate overload because ControlAdded and ControlRemoved use ControlEventHandler
			// rather than EventHandler.
			Draw();
		}

		private void pnlCustom_ControlAdded(object sender, ControlEventArgs e)
		{
			// Custom controls stack from the right; the redraw recalculates tab widths because
			// pnlCustom auto-sizes and changes the width left for pblTabs.
			e.Control.Dock = DockStyle.Right;
			Draw();
		}

        protected virtual void Draw()
        {
			if(ParentForm == null)
            {
				return;
            }

			if(MdiClient == null)
            {
				return;
            }

			doubleBufferPanel.Execute(() =>
			{
				SuspendLayout();

				//---- 状態取得 -------------------------------------------------------------------

				_MdiChildren.RemoveAll(frm => ParentForm.MdiChildren.Contains(frm).Not());

				// New children are those the parent has but the ordered list lacks; removals above
				// happen first so vanished forms never keep a slot.
				var add = ParentForm.MdiChildren.Where(frm => _MdiChildren.Contains(frm).Not());

				if (NextToActiveForm)
				{
					// Inserts new children right after the active one, e.g. [A,B,C] with B active
					// and new D gives [A,B,D,C]; if the active child is not in the list IndexOf
					// gives -1 and they go to the front.
					_MdiChildren.InsertRange(_MdiChildren.IndexOf(ParentForm.ActiveMdiChild) + 1, add);
				}
				else
				{
					_MdiChildren.AddRange(add);
				}

				// The flag set by ShowMdiForm applies to one Draw only.
				NextToActiveForm = false;

				//---- 内容を更新 -----------------------------------------------------------------

				Form[] childs = _MdiChildren.ToArray();

				// Buttons are not tied to forms; they are reused by position and only their count
				// is adjusted here.
				while (Btns.Count < childs.Length)
				{
					TMdiTabButton btn = new TMdiTabButton();

					btn.Dock = DockStyle.Left;
					btn.Click += btn_Click;
					btn.CloseClick += btn_CloseClick;
					btn.MaximumClick += btn_MaximumClick;

					btn.ExternalWindowClick += btn_ExternalWindowClick;
					btn.ExternalWindowingByDrag += Btn_ExternalWindowingByDrag;

					btn.WindowClick += btn_WindowClick;
					btn.OtherCloseClick += btn_OtherCloseClick;
					btn.LeftCloseClick += btn_LeftCloseClick;
					btn.RightCloseClick += btn_RightCloseClick;

					btn.ButtonMove += Btn_ButtonMove;
					btn.ButtonDrag += Btn_ButtonDrag;
					btn.ButtonDragEnd += Btn_ButtonDragEnd;

					btn.Padding = new Padding(1, 2, 0, 0);

                    pblTabs.Controls.Add(btn);
					// Moving the new button to child index 0 makes it dock last among the
					// left-docked buttons, so it appears rightmost and Btns order matches
					// on-screen order.
					pblTabs.Controls.SetChildIndex(btn, 0);

					Btns.Add(btn);
				}

				// Surplus buttons are taken from the end and fully unhooked before disposal, as
				// their content is reassigned below anyway.
				while (Btns.Count > childs.Length)
				{
					TMdiTabButton btn = Btns.Last();

					Btns.Remove(btn);
					pblTabs.Controls.Remove(btn);
					btn.ButtonDragEnd -= Btn_ButtonDragEnd;
					btn.ButtonDrag -= Btn_ButtonDrag;
					btn.ButtonMove -= Btn_ButtonMove;

					btn.RightCloseClick -= btn_RightCloseClick;
					btn.LeftCloseClick -= btn_LeftCloseClick;
					btn.OtherCloseClick -= btn_OtherCloseClick;

					btn.WindowClick -= btn_WindowClick;

					btn.ExternalWindowingByDrag -= Btn_ExternalWindowingByDrag;
					btn.ExternalWindowClick -= btn_ExternalWindowClick;

					btn.MaximumClick -= btn_MaximumClick;

					btn.CloseClick -= btn_CloseClick;
					btn.Click -= btn_Click;

					btn.Dispose();
				}

				int width = MaxTabWidth;

				// The count check avoids dividing by zero when there are no tabs; with 860 px and
				// 5 tabs the equal share is 172, which is compared against MaxTabWidth.
				if (Btns.Count >= 1)
				{
					width = width.ToUnder(pblTabs.ClientRectangle.Width / Btns.Count);
				}

				for (int i = 0; i < childs.Length; i++)
				{
					// A child the user maximized is turned back into Normal plus borderless, and
					// every borderless child is stretched over the MdiClient, so maximizing is
					// emulated rather than left to Windows.
					childs[i].StartPosition = FormStartPosition.Manual;

					if(childs[i].WindowState == FormWindowState.Maximized)
					{
						childs[i].WindowState = FormWindowState.Normal;
						childs[i].FormBorderStyle = FormBorderStyle.None;
					}

					if(childs[i].FormBorderStyle == FormBorderStyle.None)
                    {
						childs[i].Location = new Point();
						childs[i].Size = MdiClient.ClientRectangle.Size;
					}
				}

				// After the two loops Btns.Count equals childs.Length, so childs[n] is always in
				// range here.
				foreach (int n in Btns.Indexes())
				{
					Btns[n].ChildForm = childs[n];													
                    Btns[n].IsSelected = (ParentFormActiveMdiChild == childs[n]);
					Btns[n].Icon = (UseIcon) ? childs[n].Icon : null;
					Btns[n].Text = childs[n].Text;
					
					Btns[n].ButtonBackColor = (UseButtonBackColor) ? childs[n].BackColor : Color.Empty;
					Btns[n].CanClose = childs[n].CanClose();
					// Pinning is only offered on tabs that can be closed.
					Btns[n].CanPinned = CanPinned && Btns[n].CanClose;
					Btns[n].Width = width;
					Btns[n].IsFormMaximum = childs[n].FormBorderStyle == FormBorderStyle.None;
					Btns[n].ExternalWindowEnabled = ExternalWindowEnabled;
				}

				ResumeLayout();
			});
		}

		private void Btn_ButtonMove(object sender, EventArgs<int> e)
		{
			MoveButton(sender as TMdiTabButton, e.Value);
		}

		private void MoveButton(TMdiTabButton btn, int moveCount)
		{
			// Example: [A,B,C,D,E], moving B (index 1) by +2 takes B out, leaving four items, and
			// inserts at 3, giving [A,C,D,B,E]; an index beyond the last slot appends.
			if(moveCount == 0)
            {
				return;
            }

			int index0 = Btns.FindIndex(x => x == btn);
			Form frm = _MdiChildren.Pop(index0);

			int index1 = (index0 + moveCount).ToOver(0);

            if (index1 > _MdiChildren.LastIndex())
            {
				_MdiChildren.Add(frm);
            }
            else
            {
				_MdiChildren.Insert(index1, frm);
            }

			pnlMovingGuide.Visible = false;

			// The redraw rebinds buttons by position, so the visible order follows the new list
			// order.
			Draw();
        }

		private void CloseTab(Form frm)
		{
			// Null, disposed and non-closable forms are ignored; the form itself may still cancel
			// Close, in which case Draw keeps its tab.
			if(frm == null)
			{
				return;
			}

			if(frm.IsDisposed)
            {
				return;
            }

			if(frm.CanClose().Not())
			{
				return;
			}

			frm.Close();

			Draw();
		}

		private void btn_CloseClick(object sender, EventArgs e)
		{
			// The sender's index in Btns equals its form's index in _MdiChildren because Draw
			// binds Btns[n] to childs[n].
			int i = Btns.FindIndex(x => x == sender);

			CloseTab(_MdiChildren[i]);
		}

		private void btn_OtherCloseClick(object sender, EventArgs e)
		{
			int i = Btns.FindIndex(x => x == sender);
			Form frm = _MdiChildren[i];

			// Iterates a snapshot because each CloseTab calls Draw, which rewrites _MdiChildren;
			// pinned tabs survive.
			foreach (Form testFrm in _MdiChildren.ToArray())
			{
				if (testFrm != frm && MdiTabButtonBase.GetPinned(testFrm).Not())
				{
					CloseTab(testFrm);
				}
			}
		}

		private void btn_LeftCloseClick(object sender, EventArgs e)
		{
			int i = Btns.FindIndex(x => x == sender);

			// Take(i) covers the tabs left of the clicked one, while Skip(i + 1) below covers
			// those to its right; pinned tabs are skipped in both.
			foreach (Form frm in _MdiChildren.ToArray().Take(i))
			{
				if (MdiTabButtonBase.GetPinned(frm).Not())
                {
					CloseTab(frm);
                }
			}
		}

		private void btn_RightCloseClick(object sender, EventArgs e)
		{
			int i = Btns.FindIndex(x => x == sender);

			foreach (Form frm in _MdiChildren.ToArray().Skip(i + 1))
			{
				if (MdiTabButtonBase.GetPinned(frm).Not())
				{
					CloseTab(frm);
				}
			}
		}

		private void btn_WindowClick(object sender, EventArgs<Way5> e)
		{
			int i = Btns.FindIndex(x => x == sender);
			Form child = _MdiChildren[i];

            // Sizable takes the form out of the borderless state, so Draw no longer stretches it;
            // with a 1000x600 client, Left gives (0,0) 500x600 and Right gives (500,0) 500x600.
            child.WindowState = FormWindowState.Normal;
            child.FormBorderStyle = FormBorderStyle.Sizable;

            e.Value.Switch()
                .Case(Way5.Center, () =>
				{
					child.Location = new Point(100, 100);
					child.Size = MdiClient.ClientRectangle.Size.GetOffset(-200);
				})
				.Case(Way5.Left, () =>
				{
					child.Location = new Point(0, 0);
					child.Size = new Size(MdiClient.ClientRectangle.Width / 2, MdiClient.ClientRectangle.Height);
				})
				.Case(Way5.Right, () =>
				{
					child.Location = new Point(MdiClient.ClientRectangle.Width / 2, 0);
					child.Size = new Size(MdiClient.ClientRectangle.Width / 2, MdiClient.ClientRectangle.Height);
				})
				.Case(Way5.Top, () =>
				{
					child.Location = new Point(0, 0);
					child.Size = new Size(MdiClient.ClientRectangle.Width, MdiClient.ClientRectangle.Height / 2);
				})
				.Case(Way5.Bottom, () =>
				{
					child.Location = new Point(0, MdiClient.ClientRectangle.Height / 2);
					child.Size = new Size(MdiClient.ClientRectangle.Width, MdiClient.ClientRectangle.Height / 2);
				})
				;
			child.Activate();
		}

		private void btn_ExternalWindowClick(object sender, EventArgs e)
		{
			DoExternalWindow(sender, false);
		}

		private void Btn_ExternalWindowingByDrag(object sender, EventArgs e)
		{
			DoExternalWindow(sender, true);
		}

		private void Btn_ButtonDrag(object sender, EventArgs e)
		{
			// While dragging only the guide moves; the end of the drag recomputes the same count
			// and performs the move.
			int count = CalcMoveCount(sender as TMdiTabButton, out int index1);
			DrawMovingGuide(count, index1);
		}

		private void Btn_ButtonDragEnd(object sender, EventArgs e)
		{
			int count = CalcMoveCount(sender as TMdiTabButton, out int index1);
			MoveButton(sender as TMdiTabButton, count);
		}

		private void DrawMovingGuide(int moveCount, int destIndex)
        {
			Control control = Btns.FirstOrDefault();
			// All buttons share one width, so the first button's width gives the slot size;
			// without buttons it is 0.
			int width = control?.Width ?? 0;

			pnlMovingGuide.Visible = moveCount != 0;
			pnlMovingGuide.BackColor = MovingGuideColor;
            // The guide is centered on the slot boundary: with 172 px tabs and destIndex 2 its
            // left edge is at the panel's inner left plus 344 minus half the guide width.
            pnlMovingGuide.Location = new Point(doubleBufferPanel.Left + doubleBufferPanel.Padding.Left + width * destIndex - pnlMovingGuide.Width / 2, doubleBufferPanel.Top + doubleBufferPanel.Padding.Top);
			pnlMovingGuide.Height = doubleBufferPanel.ClientRectangle.Height;
        }

        private int CalcMoveCount(TMdiTabButton btn, out int destIndex)
        {
			// The cursor's X in pblTabs divided by the tab width and rounded gives the nearest
			// slot boundary, clamped to 0..Count.
			int i0 = Btns.Indexes().FirstOrDefault(i => Btns[i] == btn);

			int i1 = pblTabs.PointToClient(Cursor.Position).X;

			Control control = Btns.FirstOrDefault();
			int width = control?.Width ?? 0;

			destIndex = i1.ToDbl().Div(width, 0d).Round(0).ToInt();
			destIndex = destIndex.ToBetween(0, Btns.Count);

			int count = destIndex - i0;

			// Moving right needs one less step because removing the dragged form shifts later
			// indexes: dragging index 0 to boundary 3 in [A,B,C,D,E] gives count 2 and results in
			// [B,C,A,D,E].
			if (destIndex > i0)
			{
				count--;
			}

			return count;
        }

		private void DoExternalWindow(object sender, bool move)
        {
			int i = Btns.FindIndex(x => x == sender);
			Form frm = _MdiChildren[i];
			
			ChangeExternalWindow(frm, move);
		
			// Hides any guide left over from a drag that ended in detaching.
			pnlMovingGuide.Visible = false;
		}

		public void ChangeExternalWindow(Form child)
		{
			ChangeExternalWindow(child, false);
        }

		private void ChangeExternalWindow(Form child, bool move)
        {
			// The container receives Draw as a callback; assigning it as the child's MdiParent
			// takes the child out of this MdiClient, whose ControlRemoved handler then drops the
			// tab.
			MdiChildContainerForm frm = new MdiChildContainerForm(child, Draw);
			frm.Show(move);
			child.MdiParent = frm;
			
			// Held weakly; closed or collected containers are filtered out by ExternalWindowForms.
			ExternalWindowRefs.Add(new WeakReference(frm));
			ExternalWindowAdded(this, new MdiTabExternalWindowEventArgs(frm));

			frm.Activated += externalWindow_Activated;
			frm.Deactivate += ExternalWindow_Deactivate;
			frm.FormClosed += ExternalWindow_FormClosed;
		}

		private void externalWindow_Activated(object sender, EventArgs e)
		{
			MdiChildContainerForm frm = sender as MdiChildContainerForm;
			// A window without a handle reports a null child in the event args.
			Form childForm = frm?.IsHandleCreated == true ? frm.ActiveMdiChild : null;

			ExternalWindowActivated(this, new MdiTabExternalWindowEventArgs(childForm));
		}

		private void ExternalWindow_Deactivate(object sender, EventArgs e)
		{
			MdiChildContainerForm frm = sender as MdiChildContainerForm;
			Form childForm = frm?.IsHandleCreated == true ? frm.ActiveMdiChild : null;

			ExternalWindowDeactivated(this, new MdiTabExternalWindowEventArgs(childForm));
		}

		private void ExternalWindow_FormClosed(object sender, FormClosedEventArgs e)
		{
			MdiChildContainerForm frm = sender as MdiChildContainerForm;
			Form childForm = frm?.IsHandleCreated == true ? frm.ActiveMdiChild : null;

            if (frm != null)
            {
				// Unhooks the container so it no longer reaches this control after closing.
				frm.FormClosed -= ExternalWindow_FormClosed;
				frm.Deactivate -= ExternalWindow_Deactivate;
				frm.Activated -= externalWindow_Activated;
			}

			ExternalWindowClosed(this, new MdiTabExternalWindowEventArgs(childForm));
		}

		private void btn_MaximumClick(object sender, EventArgs e)
		{
			int i = Btns.FindIndex(x => x == sender);
			Form frm = _MdiChildren[i];

            // A borderless child already fills the tab area, so nothing changes.
            if(frm.FormBorderStyle == FormBorderStyle.None)
            {
				return;
            }

			frm.WindowState = FormWindowState.Maximized;
			frm.Activate();
		}
		
		private void btn_Click(object sender, EventArgs e)
		{
			int i = Btns.FindIndex(x => x == sender);

			// The form is activated before TabClicked is raised, so handlers see it as the active
			// child.
			_MdiChildren[i].Activate();

			TabClicked(this, new MdiTabEventArgs(_MdiChildren[i]));
		}

		public MdiClient MdiClient
		{
			get
			{
				return ParentForm.MdiClient();
			}
		}

		private Form ParentFormActiveMdiChild
        {
			get
            {
				return ParentForm?.ActiveMdiChild;
            }
        }

		private int _MaxTabWidth = 200;
		public int MaxTabWidth
		{
			get
			{
				return _MaxTabWidth;
			}
			set
			{
				// Unchanged values return early so no redundant Draw happens; the other property
				// setters follow the same rule.
				if (_MaxTabWidth == value)
				{
					return;
				}

				_MaxTabWidth = value;

				Draw();
			}
		}

		public Control CustomContainer
		{
			get
			{
				return pnlCustom;
			}
		}

		private void pblTabs_Resize(object sender, EventArgs e)
		{
			Draw();
		}

		public bool UseButtonBackColor
        {
			get
            {
				return _UseButtonBackColor;
            }
			set
            {
				if(_UseButtonBackColor == value)
                {
					return;
                }

				_UseButtonBackColor = value;

				Draw();
            }
        }

		public bool UseIcon
		{
			get
			{
				return _UseIcon;
			}
			set
			{
				if (_UseIcon == value)
				{
					return;
				}

				_UseIcon = value;

				Draw();
			}
		}

		public void ShowMdiForm(Form form, bool nextToActiveForm)
		{
			// The flag must be set before the form is added, because the next Draw consumes it to
			// place the new tab next to the active one.
			NextToActiveForm = nextToActiveForm;

			form.MdiParent = ParentForm;
			form.Show();
		}

		public bool ActivateMdiChild<TForm>() where TForm : Form
		{
			// For a detached child its container window is brought forward first, then the child
			// is activated inside it.
			foreach (Form frm in MdiChildren)
			{
				if (frm is TForm)
				{
					(frm.MdiParent as MdiChildContainerForm)?.Activate();
					frm.Activate();
					return true;
				}
			}

			return false;
		}

		public List<Form> ActiveMdiChildren
        {
			get
            {
                // Combines the parent's active child, every floating tab child and every detached
                // child; nulls are removed at the end, while a form can appear more than once.
                List<Form> LS = new List<Form>()
                {
					ParentForm?.ActiveMdiChild,
                };

				// 最小化したフォームの重なっているフォームが表示されなくなる問題を抑止
				LS.AddRange(_MdiChildren.Where(x => x.FormBorderStyle != FormBorderStyle.None));

				LS.AddRange(ExternalWindowMdiChildren);

                return LS.Where(x => x != null).ToList();
            }
        }

		public Form ActiveMdiChild
        {
            get
            {
				// An active detached window takes precedence; otherwise the parent's active child
				// is returned, or null.
				MdiChildContainerForm frm = ExternalWindowForms.FirstOrDefault(x => x.IsHandleCreated && x.IsActive());

				return frm?.ActiveMdiChild ?? ParentFormActiveMdiChild;
            }
        }

		public void SetPinned(Form form, bool pinned)
        {
			// Stores the pinned state against the form and repaints only the buttons currently
			// showing that form.
			MdiTabButtonBase.SetPinned(form, pinned);

			foreach(TMdiTabButton btn in Btns)
            {
                if (btn.ChildForm == form)
                {
					btn.Draw();
                }
            }
        }

		public List<Form> PinnedMdiChildren
        {
			get
            {
				// Only forms in the tab strip are considered; detached children are not included.
				return _MdiChildren.Where(MdiTabButtonBase.GetPinned).ToList();
            }
        }
	}
}
