using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// Class is extending Form adding some function
    /// </summary>
    public static class FormMixIn
    {
        #region Show

        public static DialogResult ShowDialogAndDispose(this Form frm)
        {
            // A null owner lets ShowDialog pick the currently active window as owner.
            return frm.ShowDialogAndDispose(null);
        }

        public static DialogResult ShowDialogAndDispose(this Form frm, IWin32Window owner)
        {
            // The form is disposed as soon as the dialog returns, so callers must not use it
            // afterwards. Only the DialogResult survives.
            using (frm)
            {
                return frm.ShowDialog(owner);
            }
        }

        public static void MoveToCursorPosition(this Form frm)
        {
            frm.MoveToCursorPosition(Point.Empty);
        }

        public static void MoveToCursorPosition(this Form frm, Point offset)
        {
            frm.MoveInScreen(Cursor.Position.GetOffset(offset));
        }

        public static void MoveInScreen(this Form frm)
        {
            frm.MoveInScreen(new Rectangle(frm.Location, frm.Size));
        }

        public static void MoveInScreen(this Form frm, Point location)
        {
            frm.MoveInScreen(new Rectangle(location, frm.Size));
        }

        public static void MoveInScreen(this Form frm, Rectangle rect)
        {
            // This uses the screen holding the largest part of the rectangle.
            var screen = Screen.FromRectangle(rect);
            // The clamp against the right and bottom edges runs before the clamp against the left
            // and top edges, so an oversized window keeps its top-left corner visible. Example: a
            // working area from 0 to 1920, width 2000 and X 100 gives Min(100, -80) = -80, then
            // Max(-80, 0) = 0.
            rect.X = Math.Min(rect.X, screen.WorkingArea.Right - rect.Width);
            rect.Y = Math.Min(rect.Y, screen.WorkingArea.Bottom - rect.Height);
            rect.X = Math.Max(rect.X, screen.WorkingArea.Left);
            rect.Y = Math.Max(rect.Y, screen.WorkingArea.Top);
            // Only sizable forms are shrunk; forms with a fixed border keep their size even when
            // they are larger than the working area.
            if (frm.IsSizable())
            {
                rect.Width = rect.Width.ToUnder(screen.WorkingArea.Width);
                rect.Height = rect.Height.ToUnder(screen.WorkingArea.Height);
            }

            frm.Location = rect.Location;
            frm.Size = rect.Size;
        }

        public static void MoveOutScreen(this Form frm)
        {
            // Manual start position is needed so the Location is honoured when the form is first
            // shown.
            frm.StartPosition = FormStartPosition.Manual;
            frm.Location = new Point(-10000, -10000);
        }

        public static MdiClient MdiClient(this Form frm)
        {
            // Only direct child controls are searched. This returns null when the form is not an
            // MDI container.
            foreach (Control control in frm.Controls)
            {
                if (control is MdiClient)
                    return (MdiClient)control;
            }

            return null;
        }

        [DllImport("user32.dll")]
        private static extern int GetWindowLong(IntPtr hWnd, int nIndex);

        [DllImport("user32.dll")]
        private static extern int SetWindowLong(IntPtr hWnd, int nIndex, int dwNewLong);

        private const int GWL_EXSTYLE = -20;
        private const int WS_EX_CLIENTEDGE = 0x200; // Border

        public static bool SetBorder(this MdiClient mdiClient, bool show)
        {
            // Only the client-edge bit is changed; the other extended styles are kept.
            int currentStyle = GetWindowLong(mdiClient.Handle, GWL_EXSTYLE);
            if (show)
                currentStyle |= WS_EX_CLIENTEDGE;
            else
                currentStyle &= ~WS_EX_CLIENTEDGE;
            
            SetWindowLong(mdiClient.Handle, GWL_EXSTYLE, currentStyle);
            return true;
        }

        [DllImport("user32.dll")]
        private static extern int GetMenuString(IntPtr hMenu, uint uIDItem, [Out][MarshalAs(UnmanagedType.LPStr)] StringBuilder lpString, int nMaxCount, uint uFlag);

        [DllImport("USER32.DLL")]
        private static extern IntPtr GetSystemMenu(IntPtr hWnd, uint bRevert);

        public static bool CanClose(this Form frm)
        {
            // A form without a control box, or a disabled form, reports that it cannot be closed.
            if (frm.ControlBox.Not()) { return false; }
            if (frm.Enabled.Not()) { return false; }

            // Reading Handle creates the window handle if it does not exist yet.
            IntPtr sysMenu = GetSystemMenu(frm.Handle, 0);
            StringBuilder menuText = new StringBuilder(100);
            // GetMenuString returns 0 when the system menu has no Close command, so a removed
            // Close item means the form cannot be closed.
            return GetMenuString(sysMenu, (uint)WinApi.SID.SC_CLOSE, menuText, menuText.Capacity, (uint)(EMF.MF_BYCOMMAND)) != 0;
        }

        public static bool IsActive(this Form frm)
        {
            if (frm == null) { return false; }
            if (frm == Form.ActiveForm) { return true; }
            // An MDI child counts as active when its parent is the active form and the child is
            // the parent's active MDI child.
            if ((frm.IsMdiChild) && (frm.MdiParent == Form.ActiveForm) && (frm == frm.MdiParent.ActiveMdiChild)) { return true; }
            return false;
        }

        #endregion

        #region Dropdown

        public static void ShowDropDown(this Form frm)
        {
            var location = Cursor.Position;
            frm.NewDropDown().Show(location.X, location.Y);
        }

        public static void ShowDropDown(this Form frm, Control control, int x, int y)
        {
            frm.NewDropDown().Show(control, x, y);
        }

        public static void ShowDropDownLower(this Form frm, Control control)
        {
            frm.NewDropDown().ShowLower(control, false);
        }

        private static ToolStripDropDown NewDropDown(this Form frm)
        {
            var popup = new ToolStripDropDown();
            popup.Margin = Padding.Empty;
            popup.BackColor = frm.BackColor;

            // TopLevel must be false before the form is hosted, because a top-level form cannot be
            // added as a child control.
            frm.TopLevel = false;
            frm.FormBorderStyle = FormBorderStyle.None;
            // (Mono's host does not show the control it holds: a form not shown stays blank)
            frm.Visible = true;

            var host = new ToolStripControlHost(frm);
            host.Margin = Padding.Empty;
            host.Padding = Padding.Empty;
            // The host does not size itself. It takes the form's size here and follows it through
            // the Resize handler.
            host.AutoSize = false;
            host.Size = frm.Size;

            popup.Items.Add(host);

            // Closing the popup closes and disposes the form and itself, so a form can be shown as a
            // drop-down only once. Closing the form closes the popup.
            popup.Closed += (s, e) => { frm.Close(); frm.Dispose(); host.Dispose(); popup.Dispose(); };
            frm.Closed += (s, e) => { popup.Close(); };
            frm.Resize += (s, e) => { host.Size = frm.Size; };

            return popup;
        }

        #endregion

        public static void MoveCenterToScreen(this Form frm, Screen screen)
        {
            // A null screen means the primary screen.
            if (screen == null) { screen = Screen.PrimaryScreen; }
            var workingArea = screen.WorkingArea;
            var offset = (workingArea.Size - frm.Size).Divide(2f);
            frm.Location = workingArea.Location + offset;
        }

        public static void MoveCenterToMainScreen(this Form frm)
        {
            frm.MoveCenterToScreen(InfLib.MainScreen);
        }

        /// <summary>
        /// Convert a FormCollection to a list of forms
        /// </summary>
        /// <param name="items">The collection to convert</param>
        /// <returns>The converted list</returns>
        public static List<Form> ToList(this FormCollection items)
        {
            List<Form> result = new List<Form>();
            foreach (Form item in items)
            {
                result.Add(item);
            }
            return result;
        }

        /// <summary>
        /// Get the list of forms inside the form collection of a specific type
        /// </summary>
        /// <param name="items">The collection to browse</param>
        /// <returns>The list of forms</returns>
        public static List<TForm> GetForms<TForm>(this FormCollection items)
            where TForm : Form
        {
            // The type must match exactly, so forms derived from TForm are excluded. The list is a
            // copy, so forms opening or closing later do not affect it.
            return items.ToList().Where(x => x.GetType() == typeof(TForm)).Cast<TForm>().ToList();
        }

        /// <summary>
        /// Get the first form inside the form collection of a specific type
        /// </summary>
        /// <param name="items">The collection to browse</param>
        /// <returns>The first form found</returns>
        public static TForm GetForm<TForm>(this FormCollection items)
            where TForm : Form
        {
            // This is null when no open form has exactly this type.
            return items.GetForms<TForm>().FirstOrDefault();
        }

        /// <summary>
        /// Move and resize the form by ratio of the Owner
        /// </summary>
        /// <param name="form">The form to move and resize</param>
        /// <param name="ratio">The ratio to apply</param>
        public static void MoveAndResizeByOwnerRatio(this Form form, Double ratio)
        {
            var owner = form.Owner;
            if (owner == null)
            {
                MoveAndResizeByScreenRatio(form, ratio);
                return;
            }
            Rectangle rect;
            if(owner.WindowState == FormWindowState.Normal)
            {
                rect = new Rectangle(owner.Left, owner.Top, owner.Width, owner.Height);
            }
            else
            {
                // When the owner is not in Normal state, the working area of its screen is used
                // instead of the owner's bounds.
                rect = Screen.FromHandle(owner.Handle).WorkingArea;
            }
            MoveAndResizeByRectRatio(form, rect, ratio);
        }
        /// <summary>
        /// Move and resize the form by ratio of the screens
        /// </summary>
        /// <param name="form">The form to move and resize</param>
        /// <param name="ratio">The ratio to apply</param>
        public static void MoveAndResizeByScreenRatio(this Form form, Double ratio)
        {
            MoveAndResizeByRectRatio(form, Screen.FromHandle(form.Handle).WorkingArea, ratio);
        }
        /// <summary>
        /// Move and resize the form by ratio of a rectangle
        /// </summary>
        private static void MoveAndResizeByRectRatio(this Form form, Rectangle rect, Double ratio)
        {
            // The form is centred inside the rectangle at the given scale. Example: a ratio of 0.8
            // in a 1000x500 rectangle at (0,0) gives 800x400 at (100,50). A ratio above 1 makes
            // the form overhang the rectangle.
            form.Width = (rect.Width * ratio).ToInt();
            form.Height = (rect.Height * ratio).ToInt();
            form.Left = (rect.Left + rect.Width * ((1 - ratio) / 2)).ToInt();
            form.Top = (rect.Top + rect.Height * ((1 - ratio) / 2)).ToInt();
        }

        /// <summary>
        /// Shortcut to change the DialogResult and close the form
        /// </summary>
        public static void Close(this Form form, DialogResult dialogResult)
        {
            // DialogResult is set before Close so that a modal ShowDialog returns this value.
            form.DialogResult = dialogResult;
            form.Close();
        }

        /// <summary>
        /// Check if the form could be resized
        /// </summary>
        /// <returns>True to mean yes</returns>
        public static Boolean IsSizable(this Form form)
        {
            // Only these two border styles count as sizable. None and all fixed styles do not.
            return form.FormBorderStyle.EqualsAny(FormBorderStyle.Sizable, FormBorderStyle.SizableToolWindow);
        }

        /// <summary>
        /// Remove the mouse message pending
        /// </summary>
        public static void RemoveMouseWindowMessage(this Form form)
        {
            const Int32 WM_MOUSEFIRST = 0x200;
            const Int32 WM_MOUSELAST = 0x20E;
            MSG msg;
            // With a zero window handle, this removes queued mouse messages for every window of
            // the calling thread, not only this form.
            while (WinApi.PeekMessage(out msg, 0, WM_MOUSEFIRST, WM_MOUSELAST, EPeekMessageOption.PM_REMOVE))
            { }
        }
    }
}
