/*
 * Small WinForms helpers: an event argument carrying one flag, conversions from ContentAlignment
 * to StringAlignment and TextFormatFlags for drawing text, a binding that mirrors a button into a
 * context menu item, a tracker of hover and left-press state for one control, and a list that owns
 * child controls. ControlList adds each control to Parent and runs an init callback when it is
 * stored. On removal it runs a term callback, detaches the control and disposes it, so the list
 * controls the whole lifetime of what it holds.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    #region - Event Argment -
    /// <summary>
    /// Carries one flag fixed at construction; the private setter stops handlers from changing it.
    /// </summary>
    public class ConfigCtlChangeEventArgs : EventArgs
    {
        public bool DoCtlToConfig
        {
            get;
            private set;
        }

        public ConfigCtlChangeEventArgs(bool doCtlToConfig)
        {
            DoCtlToConfig = doCtlToConfig;
        }
    }
    #endregion
    #region - Content Alignment -
    public static class ContentAlignmentMixIn
    {
        /// <summary>
        /// Maps the row of the alignment: Bottom values give Far, Middle values give Center, and
        /// every Top value falls through to Near.
        /// </summary>
        public static StringAlignment ToVerticalAlignment(this ContentAlignment align)
        {
            return align == ContentAlignment.BottomCenter || align == ContentAlignment.BottomLeft || align == ContentAlignment.BottomRight ? StringAlignment.Far :
                align == ContentAlignment.MiddleCenter || align == ContentAlignment.MiddleLeft || align == ContentAlignment.MiddleRight ? StringAlignment.Center :
                StringAlignment.Near;
        }

        /// <summary>
        /// Maps the column the same way: Right values give Far, Center values give Center, and Left
        /// values give Near. For example, MiddleRight gives Far.
        /// </summary>
        public static StringAlignment ToHorizontalAlignment(this ContentAlignment align)
        {
            return align == ContentAlignment.BottomRight || align == ContentAlignment.MiddleRight || align == ContentAlignment.TopRight ? StringAlignment.Far :
                align == ContentAlignment.BottomCenter || align == ContentAlignment.MiddleCenter || align == ContentAlignment.TopCenter ? StringAlignment.Center :
                StringAlignment.Near;
        }

        /// <summary>
        /// TextFormatFlags.Default is zero, so the Near branches add nothing. TopLeft yields
        /// Default, and BottomRight yields Right | Bottom.
        /// </summary>
        public static TextFormatFlags ToTextFormatFlags(this ContentAlignment align)
        {
            TextFormatFlags textFormatFlags = TextFormatFlags.Default;
            if (align.ToHorizontalAlignment() == StringAlignment.Center)     {textFormatFlags |= TextFormatFlags.HorizontalCenter;}
            if (align.ToHorizontalAlignment() == StringAlignment.Far)        {textFormatFlags |= TextFormatFlags.Right;}
            if (align.ToHorizontalAlignment() == StringAlignment.Near)       {textFormatFlags |= TextFormatFlags.Default;}
            if (align.ToVerticalAlignment()   == StringAlignment.Center)     {textFormatFlags |= TextFormatFlags.VerticalCenter;}
            if (align.ToVerticalAlignment()   == StringAlignment.Far)        {textFormatFlags |= TextFormatFlags.Bottom;}
            if (align.ToVerticalAlignment()   == StringAlignment.Near)       {textFormatFlags |= TextFormatFlags.Default;}
            return textFormatFlags;
        }

        /// <summary>
        /// This overload always turns word wrapping on.
        /// </summary>
        public static TextFormatFlags ToTextFormatFlags(this ContentAlignment align, RightToLeft rightToLeft, bool showEllipsis, bool useMnemonic)
        {
            return align.ToTextFormatFlags(rightToLeft, showEllipsis, useMnemonic, true);
        }

        /// <summary>
        /// Option flags are added on top of the alignment flags. For example, MiddleCenter with
        /// wordWrap and showEllipsis true and useMnemonic false yields HorizontalCenter |
        /// VerticalCenter | WordBreak | TextBoxControl | EndEllipsis | NoPrefix.
        /// </summary>
        public static TextFormatFlags ToTextFormatFlags(this ContentAlignment align, RightToLeft rightToLeft, bool showEllipsis, bool useMnemonic, bool wordWrap)
        {
            //-Flags
            TextFormatFlags textFormatFlags = align.ToTextFormatFlags();
            if (wordWrap)    {textFormatFlags |= TextFormatFlags.WordBreak | TextFormatFlags.TextBoxControl;}
            if (showEllipsis)    {textFormatFlags |= TextFormatFlags.EndEllipsis;}
            // Only RightToLeft.Yes adds the flag; No and Inherit leave the text left to right.
            if (rightToLeft == RightToLeft.Yes)    {textFormatFlags |= TextFormatFlags.RightToLeft;}
            // NoPrefix makes an ampersand draw literally instead of underlining the next
            // character.
            if (!useMnemonic)    {textFormatFlags |= TextFormatFlags.NoPrefix;}

            //-Return
            return textFormatFlags;
        }

        /// <summary>
        /// IsBottom, IsTop and IsMiddle derive from ToVerticalAlignment, so they always agree with
        /// the vertical flags chosen above.
        /// </summary>
        public static bool IsBottom(this ContentAlignment align)
        {
            return align.ToVerticalAlignment() == StringAlignment.Far;
        }

        public static bool IsTop(this ContentAlignment align)
        {
            return align.ToVerticalAlignment() == StringAlignment.Near;
        }

        public static bool IsMiddle(this ContentAlignment align)
        {
            return align.ToVerticalAlignment() == StringAlignment.Center;
        }
    }
    #endregion
    #region - MouseState -
    #endregion
    #region - ContextMenuMixIn -
    public static class ContextMenuStripMixIn
    {
        /// <summary>
        /// Appends a menu item whose click calls PerformClick on btn. Each time the menu opens,
        /// Text, Enabled, Visible and Image are copied from btn, so the item reflects the button's
        /// state at that moment.
        /// </summary>
        public static void AddBind(this ContextMenuStrip menu, Button btn)
        {
            ToolStripMenuItem menuItem = new ToolStripMenuItem();
            menuItem.Click += (_, _) =>
            {
                btn.PerformClick();
            };
            menu.Items.Add(menuItem);
            menu.Opening += (_, _) =>
            {
                // Once the item has been moved to another strip it is no longer refreshed,
                // although this handler stays attached to menu.
                if (menuItem.GetCurrentParent() != menu) { return; }
                menuItem.Text       = btn.Text;
                menuItem.Enabled    = btn.Enabled;
                menuItem.Visible    = btn.Visible;
                menuItem.Image      = btn.Image;
            };
        }
    }
    #endregion
    #region - ControlHelper -
    /// <summary>
    /// Controlのマウス状態(Over・Down)を管理する。
    /// </summary>
    class ControlHelper
    {
        #region - Prop -
        Control Target
        {
            get;
        }
        /// <summary>
        /// Both flags start false and change only through the handlers wired in the constructor.
        /// </summary>
        public bool MouseIsOver
        {
            get;
            set;
        }
        public bool MouseIsDown
        {
            get;
            set;
        }
        #endregion
        #region - .ctor -
        public ControlHelper(Control target)
        {
            //-Target
            Target                      = target;
            Target.EnabledChanged       += Target_EnabledChanged;
            Target.MouseEnter           += Target_MouseEnter;
            Target.MouseLeave           += Target_MouseLeave;
            Target.MouseDown            += Target_MouseDown;
            Target.MouseUp              += Target_MouseUp;
        }
        #endregion
        #region - Event -
        private void Target_MouseLeave(object sender, EventArgs e)
        {
            MouseIsOver = false;
        }

        private void Target_MouseEnter(object sender, EventArgs e)
        {
            MouseIsOver = true;
        }

        private void Target_MouseUp(object sender, MouseEventArgs e)
        {
            // Only the left button changes the pressed state; HasFlag tests the bit even when
            // several buttons are reported.
            if (e.Button.HasFlag(MouseButtons.Left))
            {
                MouseIsDown = false;
            }
        }

        private void Target_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button.HasFlag(MouseButtons.Left))
            {
                MouseIsDown = true;
            }
        }

        /// <summary>
        /// Both flags are cleared whenever the control is enabled or disabled. A disabled control
        /// gets no MouseLeave or MouseUp to clear them.
        /// </summary>
        private void Target_EnabledChanged(object sender, EventArgs e)
        {
            MouseIsOver = false;
            MouseIsDown = false;
        }
        #endregion
    }
    #endregion
    #region - Control ListGen -
    #endregion
    #region - ControlList -
    /// <summary>
    /// The new() constraint lets the list create its own controls in Add and InitCtl.
    /// </summary>
    public class ControlList<TCtl> : IList<TCtl> where TCtl : Control, IDisposable, new()
    {
        #region - Prop -
        List<TCtl> Items{ get; }
        public Control Parent{ get; set; }
        /// <summary>
        /// The init and term callbacks default to empty lambdas, so InitCtl and TermCtl can call
        /// them without a null check.
        /// </summary>
        public Action<TCtl> CtlInitMathod{ get; set; }
        public Action<TCtl> CtlTermMathod{ get; set; }
        #endregion
        #region - .ctor -
        public ControlList(Control parent)
        {
            Items = new List<TCtl>();
            Parent = parent;
            CtlInitMathod = x => { };
            CtlTermMathod = x => { };
        }

        public void Dispose()
        {
            Clear();
        }
        #endregion
        #region - Method -
        /// <summary>
        /// ctl is passed by ref, so a null given to Insert, Add or the indexer is replaced with a
        /// new TCtl, and that created instance is the one stored in Items.
        /// </summary>
        void InitCtl(ref TCtl ctl)
        {
            //-CreateInstance
            if (ctl == null) {ctl = new TCtl();}

            //-Parent
            if (Parent != null)    {Parent.Controls.Add(ctl);}

            //-Akser
            CtlInitMathod(ctl);
        }

        /// <summary>
        /// The term callback runs before the control is detached and disposed, so it still sees the
        /// control under its parent.
        /// </summary>
        void TermCtl(TCtl ctl)
        {
            //-Akser
            CtlTermMathod(ctl);

            //-Dispose
            ctl.Parent = null;
            // After disposal a control removed from the list cannot be added again.
            ctl.Dispose();
        }
        #endregion
        #region - IList<TCtl> -
        public int IndexOf(TCtl item)
        {
            return Items.IndexOf(item);
        }

        void IList<TCtl>.Insert(int index, TCtl item)
        {
            InitCtl(ref item);
            Items.Insert(index, item);
        }

        void IList<TCtl>.RemoveAt(int index)
        {
            // The control is terminated while it is still in Items, and then its slot is removed.
            TermCtl(this[index]);
            Items.RemoveAt(index);
        }

        public TCtl this[int index]
        {
            get {return Items[index];}
            set
            {
                // Assigning the instance already stored is ignored. Without this check it would be
                // disposed and then re-added.
                if (ReferenceEquals(Items[index], value)) {return;}
                TermCtl(Items[index]);
                InitCtl(ref value);
                Items[index] = value;
            }
        }
        #endregion
        #region - ICollection<TCtl> -
        /// <summary>
        /// The new instance goes through the same init path as an explicit add, so it gets a parent
        /// and runs the init callback.
        /// </summary>
        public void Add()
        {
            ((ICollection<TCtl>)this).Add(new TCtl());
        }

        void ICollection<TCtl>.Add(TCtl item)
        {
            InitCtl(ref item);
            Items.Add(item);
        }

        /// <summary>
        /// Every held control is terminated and disposed before the list is emptied.
        /// </summary>
        public void Clear()
        {
            Items.ForEach(TermCtl);
            Items.Clear();
        }

        public bool Contains(TCtl item)
        {
            return Items.Contains(item);
        }

        void ICollection<TCtl>.CopyTo(TCtl[] array, int arrayIndex)
        {
            Items.CopyTo(array, arrayIndex);
        }

        public int Count
        {
            get {return Items.Count;}
        }

        bool ICollection<TCtl>.IsReadOnly
        {
            get {return false;}
        }

        public void RemoveAt(int index)
        {
            TermCtl(this[index]);
            Items.RemoveAt(index);
        }

        /// <summary>Adds new controls, or removes the last ones, until count are held</summary>
        public void Resize(int count)
        {
            while (Count > count) RemoveAt(Count - 1);
            while (Count < count) Add();
        }

        /// <summary>
        /// An item not in the list returns false without its control being terminated.
        /// </summary>
        bool ICollection<TCtl>.Remove(TCtl item)
        {
            if (!Items.Contains(item)) {return false;}
            TermCtl(item);
            return Items.Remove(item);
        }
        #endregion
        #region - IEnumerable<TCtl> -
        /// <summary>
        /// Enumeration is in stored order, with List&lt;T&gt; rules, so changing the list while
        /// enumerating throws.
        /// </summary>
        IEnumerator<TCtl> IEnumerable<TCtl>.GetEnumerator()
        {
            return Items.GetEnumerator();
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return Items.GetEnumerator();
        }
        #endregion
    }
    #endregion
}
