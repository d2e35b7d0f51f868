/*
 * Lays out its child controls in one horizontal row, setting each child's Left and Top, and the
 * Width or Height of fill-docked ones, itself instead of using WinForms docking. Each child's
 * horizontal and vertical dock lives in two dictionaries, and the designer shows them as extender
 * properties on direct children. Draw is the only layout routine. It runs from OnLayout, from any
 * child's Resize, and from header or underline changes, but only after OnLayout has set
 * LayoutEnabled. Before placing controls it hides separators that would be doubled or stand beside
 * a gap.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// The two ProvideProperty entries are served by the Get/SetVerticalDock and
    /// Get/SetHorizontalDock pairs below, which the designer finds by name; CanExtend limits them
    /// to direct children.
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    [ProvideProperty(propertyName: "VerticalDock", receiverType: typeof(Control))]
    [ProvideProperty(propertyName: "HorizontalDock", receiverType: typeof(Control))]
    public class LinerPanel : Panel, IExtenderProvider
    {
        /// <summary>
        /// A control with no entry reads as vertical Fill and horizontal Left through the getters.
        /// </summary>
        private Dictionary<Control, LinerPanelVerticalDock> CtlVerticalDocks { get; }
        private Dictionary<Control, LinerPanelHorizontalDock> CtlHorizontalDocks { get; }
        private bool _UnderlineVisible { get; set; } = false;
        private LinerPanelHeader _Header { get; set; } = null;
        /// <summary>
        /// Stays false until the first OnLayout; until then child Resize, header changes and the
        /// underline setters skip Draw.
        /// </summary>
        private bool LayoutEnabled { get; set; } = false;
        /// <summary>
        /// Runs Program.Init once, before the first LinerPanel is created or any static member is
        /// used.
        /// </summary>
        static LinerPanel()
        {
            Program.Init();
        }
        private Color _UnderlineColor { get; set; } = SystemColors.ControlDark;
        public LinerPanel() : base()
        {
            // Assigned through the property so the header's PropertyChanged handler is attached
            // from the start.
            Header = new LinerPanelHeader();
            CtlVerticalDocks = new Dictionary<Control, LinerPanelVerticalDock>();
            CtlHorizontalDocks = new Dictionary<Control, LinerPanelHorizontalDock>();
            DoubleBuffered = true;
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public LinerPanelHeader Header
        {
            get
            {
                return _Header;
            }
            set
            {
                if (_Header == value)
                {
                    return;
                }
                if (_Header != null)
                {
                    _Header.PropertyChanged -= Header_PropertyChanged;
                }
                // A null assignment installs a fresh default header, so Draw can read Header
                // without null checks.
                _Header = value ?? new LinerPanelHeader();
                _Header.PropertyChanged += Header_PropertyChanged;
            }
        }
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
            Header.PropertyChanged -= Header_PropertyChanged;
            Header.Dispose();
        }
        /// <summary>
        /// Resize handler attached to each child in OnControlAdded, so a child changing size
        /// re-runs the layout once LayoutEnabled is set.
        /// </summary>
        private void Draw(object sender, EventArgs args)
        {
            if (LayoutEnabled.Not())
            {
                return;
            }
            Draw();
        }
        /// <summary>
        /// Works in passes: clear docking and sync the header label, then order the controls and
        /// settle separators. Next it measures the width left after fixed-width controls and splits
        /// it into slots for Fill and Center controls. Finally it places Right controls from the
        /// right edge and all others from the left, then sets each Top from its vertical dock.
        /// </summary>
        private void Draw()
        {
            Skin.ExceptionIgnore(delegate
            {
                List<Control> ctls;
                int ctlCounts;
                Queue<int> ctlFillWidths;
                int start;
                int end;
                if (UnderlineVisible)
                {
                    // The underline is painted on the bottom pixel row, so at least one pixel of
                    // bottom padding keeps children off it.
                    if (Padding.Bottom <= 0)
                    {
                        Padding = new Padding(Padding.Left, Padding.Top, Padding.Right, 1);
                    }
                }
                // Docking is switched off because positions are assigned directly below and a
                // DockStyle would override them.
                foreach (Control x in Controls)
                {
                    x.Dock = DockStyle.None;
                }
                if (Header.Label != null)
                {
                    Header.Label.Visible = Header.Visible;
                    Header.Label.Text = Header.Text;
                    Header.Label.AutoSize = true;
                    Header.Label.TextAlign = Header.TextAlign;
                    Header.Label.Padding = Header.Padding;
                    Header.Label.MinimumSize = new Size(Header.Width, 0);
                    Header.Label.MaximumSize = new Size(Header.Width, 0);
                    Header.Label.ForeColor = Header.ForeColor;
                    // A FontSize of zero or less sets Font to null, so the label uses the panel's
                    // font.
                    if (Header.FontSize > 0)
                        Header.Label.Font = Font.CreateSizeChangedFont(Header.FontSize);
                    else
                        Header.Label.Font = null;
                    // Detaching and re-adding moves the label to the end of Controls; since that
                    // list is processed in reverse, the label is placed first, at the left edge.
                    if (Controls.ToList().LastOrDefault() != Header.Label)
                        Header.Label.Parent = null;
                    Header.Label.Parent = this;
                    if (Header.TextAlign.IsMiddle())
                        SetVerticalDock(Header.Label, LinerPanelVerticalDock.Center);
                    if (Header.TextAlign.IsBottom())
                        SetVerticalDock(Header.Label, LinerPanelVerticalDock.Bottom);
                    if (Header.TextAlign.IsTop())
                        SetVerticalDock(Header.Label, LinerPanelVerticalDock.Top);
                    SetHorizontalDock(Header.Label, LinerPanelHorizontalDock.Left);
                }
                ctls = new List<Control>();
                foreach (Control ctl in Controls)
                {
                    ctls.Add(ctl);
                }
                // Reverse collection order means the last control in Controls is placed first.
                ctls.Reverse();
                RefreshSeparatorVisible(ctls);
                // Separators hidden by RefreshSeparatorVisible are dropped here, so they take no
                // space and keep the off-screen position it gave them.
                ctls = ctls.Where(delegate (Control ctl)
                {
                    LinerPanelSeparator x = ctl as LinerPanelSeparator;
                    return (x != null && x.Hidden).Not();
                }).ToList();
                ctlCounts = 0;
                foreach (Control ctl in ctls)
                {
                    if (GetVisible(ctl).Not())
                    {
                        continue;
                    }
                    if (GetHorizontalDock(ctl).EqualsAny(LinerPanelHorizontalDock.Fill, LinerPanelHorizontalDock.Center))
                    {
                        ctlCounts++;
                    }
                }
                // Width for the slots: client width minus horizontal padding minus each visible
                // Left or Right control's width.
                int width = ClientRectangle.Width - Padding.Left - Padding.Right;
                foreach (Control ctl in ctls)
                {
                    if (GetHorizontalDock(ctl).EqualsAny(LinerPanelHorizontalDock.Fill, LinerPanelHorizontalDock.Center).Not() && GetVisible(ctl))
                    {
                        width -= ctl.Width;
                    }
                }
                // Each slot gets the remaining width divided by the remaining slot count, passed
                // through ToOver(0), so rounding leftovers move to later slots; e.g. 100 px over 3
                // slots queues 33, 33, 34.
                ctlFillWidths = new Queue<int>();
                foreach (int index in ctlCounts.Times())
                {
                    int ctlFillWidth = width.Div(ctlCounts, 0).ToOver(0);
                    ctlFillWidths.Enqueue(ctlFillWidth);
                    width -= ctlFillWidth;
                    ctlCounts--;
                }
                // Fill controls take the next slot's width. A hidden Fill control is sized to it
                // without consuming it, so the slot stays for the next visible one; Center
                // controls keep their own width.
                foreach (Control ctl in ctls)
                {
                    if (GetHorizontalDock(ctl) == LinerPanelHorizontalDock.Fill)
                    {
                        int ctlFillWidth = ctlFillWidths.PeekOrDefault(0);
                        ctl.Width = ctlFillWidth;
                        if (GetVisible(ctl))
                        {
                            ctlFillWidths.DequeueOrDefault(0);
                        }
                    }
                }
                // start and end are cursors moving inward from the padding; each placed control
                // advances its cursor by its width, or by its slot for Center.
                start = Padding.Left;
                end = ClientRectangle.Width - Padding.Right;
                foreach (Control ctl in ctls)
                {
                    switch (GetHorizontalDock(ctl))
                    {
                        case LinerPanelHorizontalDock.Right:
                            ctl.Left = end - ctl.Width;
                            // While the panel itself is hidden, WinForms reports every child as
                            // not visible, so this clause still advances the cursors.
                            if (GetVisible(ctl) || Visible == false)
                            {
                                end -= ctl.Width;
                            }
                            break;
                        case LinerPanelHorizontalDock.Left:
                        case LinerPanelHorizontalDock.Fill:
                            ctl.Left = start;
                            if (GetVisible(ctl) || Visible == false)
                            {
                                start += ctl.Width;
                            }
                            break;
                        case LinerPanelHorizontalDock.Center:
                            // A Center control is centred in its slot: with start 10, slot 80 and
                            // width 30 it lands at 10 + 40 - 15 = 35, and start moves to 90.
                            int width2 = ctlFillWidths.PeekOrDefault(0);
                            ctl.Left = start + width2 / 2 - ctl.Width / 2;
                            if (GetVisible(ctl) || Visible == false)
                            {
                                ctlFillWidths.DequeueOrDefault(0);
                                start += width2;
                            }
                            break;
                    }
                    // Only Fill changes Height, stretching it to the padded client height; the
                    // other cases set Top alone.
                    switch (GetVerticalDock(ctl))
                    {
                        case LinerPanelVerticalDock.Top:
                            ctl.Top = Padding.Top;
                            break;
                        case LinerPanelVerticalDock.Bottom:
                            ctl.Top = ClientRectangle.Height - Padding.Bottom - ctl.Height;
                            break;
                        case LinerPanelVerticalDock.Fill:
                            ctl.Top = Padding.Top;
                            ctl.Height = (ClientRectangle.Height - Padding.Top - Padding.Bottom).ToOver(0);
                            break;
                        case LinerPanelVerticalDock.Center:
                            ctl.Top = Padding.Top + (ClientRectangle.Height - Padding.Top - Padding.Bottom) / 2 - ctl.Height / 2;
                            break;
                    }
                }
                // Leftover slots mean not every slot was consumed by a visible Fill or Center
                // control; the count is only logged.
                if (ctlFillWidths.Count != 0)
                {
                    Log.Add(this.Method(nameof(Draw)), "ctlFillWidths.Count=" + ctlFillWidths.Count.ToString(), false);
                }
            });
        }
        private void Header_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (LayoutEnabled.Not())
            {
                return;
            }
            Draw();
        }
        /// <summary>
        /// Visible only if Visible is true and the control is not a separator flagged Hidden.
        /// </summary>
        private bool GetVisible(Control ctl)
        {
            if (ctl.Visible.Not())
            {
                return false;
            }
            LinerPanelSeparator s = ctl as LinerPanelSeparator;
            if (s != null && s.Hidden)
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// Rebuilds the row in visual left-to-right order with null gap markers, then hides each
        /// separator that follows another or touches a gap. Right-docked controls go last and
        /// reversed, because Draw stacks them from the right edge inward. Filtering on Visible
        /// rather than GetVisible lets separators hidden on an earlier pass be reconsidered. In
        /// design mode separators are left as they are.
        /// </summary>
        private void RefreshSeparatorVisible(List<Control> ctls)
        {
            if (DesignMode)
            {
                return;
            }
            ctls = ctls.Where(x => x.Visible).ToList();
            List<Control> targets = ctls.Where(x => GetHorizontalDock(x) == LinerPanelHorizontalDock.Right).ToList();
            ctls = ctls.Where(x => targets.Contains(x).Not()).ToList();
            targets.Reverse();
            ctls.AddRange(targets);
            // Indexes run from the second-to-last down over a snapshot, so inserting at index + 1
            // never shifts one still to visit; the null marks the boundary between a Fill control
            // and the right-placed group.
            foreach (int index in ctls.Indexes().Reverse().Skip(1).ToList())
            {
                if (GetHorizontalDock(ctls.ValueOrDefault(index)) == LinerPanelHorizontalDock.Fill)
                {
                    Control next = ctls.ValueOrDefault(index + 1);
                    if (next != null && GetHorizontalDock(next) == LinerPanelHorizontalDock.Right)
                    {
                        ctls.Insert(index + 1, null);
                    }
                }
            }
            // Nulls also go on both sides of each Center control, so a separator beside one counts
            // as touching a gap.
            foreach (int index in ctls.Indexes().Reverse().Skip(1).ToList())
            {
                bool isNeedGap = GetHorizontalDock(ctls.ValueOrDefault(index)) == LinerPanelHorizontalDock.Center;
                Control next = ctls.ValueOrDefault(index + 1);
                if (next != null && GetHorizontalDock(next) == LinerPanelHorizontalDock.Center)
                {
                    isNeedGap = true;
                }
                if (isNeedGap)
                {
                    ctls.Insert(index + 1, null);
                }
            }
            // In a run of separators all but the first are hidden; Left = -5000 moves them out of
            // view, and Draw, which drops Hidden separators, leaves them there.
            targets = ctls.Where((x, i) => x is LinerPanelSeparator && ctls.ValueOrDefault(i - 1) is LinerPanelSeparator).ToList();
            targets.ForEach(x =>
            {
                (x as LinerPanelSeparator).Hidden = true;
                x.Left = -5000;
            });
            ctls = ctls.Where(x => targets.Contains(x).Not()).ToList();
            // Any remaining separator with a null neighbour, i.e. next to a gap marker, is hidden
            // the same way.
            targets = ctls.Where((x, i) => x is LinerPanelSeparator && (ctls.ValueOrDefault(i - 1) == null || ctls.ValueOrDefault(i + 1) == null)).ToList();
            targets.ForEach(x =>
            {
                (x as LinerPanelSeparator).Hidden = true;
                x.Left = -5000;
            });
            ctls = ctls.Where(x => targets.Contains(x).Not()).ToList();
            // Separators that survive both passes are un-hidden, restoring ones hidden on an
            // earlier layout.
            ctls.Where(x => x is LinerPanelSeparator).ToList().ForEach(x =>
            {
                (x as LinerPanelSeparator).Hidden = false;
            });
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (UnderlineVisible)
            {
                using (Pen pen = new Pen(UnderlineColor))
                {
                    e.Graphics.DrawLine(pen, new Point(0, this.Height - 1), new Point(this.Width - 1, this.Height - 1));
                }
            }
        }
        /// <summary>Whether the panel's width is worked out again on every layout (the designer's setting)</summary>
        public bool AlwaysCalcHorizontalSize { get; set; }

        /// <summary>Whether the panel's height is worked out again on every layout (the designer's setting)</summary>
        public bool AlwaysCalcVerticalSize { get; set; }

        public bool UnderlineVisible
        {
            get
            {
                return _UnderlineVisible;
            }
            set
            {
                // An unchanged value does nothing; otherwise it is stored even before the first
                // layout, and later changes re-run Draw and repaint.
                if (_UnderlineVisible == value)
                {
                    return;
                }
                _UnderlineVisible = value;
                if (LayoutEnabled.Not())
                {
                    return;
                }
                Draw();
                Invalidate();
            }
        }
        public Color UnderlineColor
        {
            get
            {
                return _UnderlineColor;
            }
            set
            {
                if (_UnderlineColor == value)
                {
                    return;
                }
                _UnderlineColor = value;
                if (LayoutEnabled.Not())
                {
                    return;
                }
                Draw();
                Invalidate();
            }
        }
        /// <summary>
        /// Sets LayoutEnabled first, which unlocks every other Draw trigger, then lays out children
        /// before the base layout.
        /// </summary>
        protected override void OnLayout(LayoutEventArgs levent)
        {
            LayoutEnabled = true;
            Skin.ExceptionIgnore(delegate
            {
                Draw();
                base.OnLayout(levent);
            });
        }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            // Each child's Resize is tied to Draw here and untied in OnControlRemoved.
            e.Control.Resize += Draw;
        }
        protected override void OnControlRemoved(ControlEventArgs e)
        {
            e.Control.Resize -= Draw;
            base.OnControlRemoved(e);
        }
        public bool GetFill(Control control)
        {
            return Skin.ExceptionIgnore<bool>(delegate
            {
                return GetVerticalDock(control) == LinerPanelVerticalDock.Fill;
            });
        }
        /// <summary>
        /// SetFill(false) picks Center, not the control's earlier dock.
        /// </summary>
        public void SetFill(Control control, bool value)
        {
            Skin.ExceptionIgnore(delegate
            {
                SetVerticalDock(control, value ? LinerPanelVerticalDock.Fill : LinerPanelVerticalDock.Center);
            });
        }
        public LinerPanelVerticalDock GetVerticalDock(Control control)
        {
            return Skin.ExceptionIgnore<LinerPanelVerticalDock>(delegate
            {
                return control != null && CtlVerticalDocks != null ? CtlVerticalDocks.ValueOrDefault(control, LinerPanelVerticalDock.Fill) : LinerPanelVerticalDock.Fill;
            });
        }
        public void SetVerticalDock(Control control, LinerPanelVerticalDock value)
        {
            Skin.ExceptionIgnore(delegate
            {
                if (control == null || CtlVerticalDocks == null)
                {
                    return;
                }
                // Stores or overwrites the entry and requests layout at once.
                CtlVerticalDocks[control] = value;
                PerformLayout();
            });
        }
        public LinerPanelHorizontalDock GetHorizontalDock(Control control)
        {
            return Skin.ExceptionIgnore<LinerPanelHorizontalDock>(delegate
            {
                return control != null && CtlHorizontalDocks != null ? CtlHorizontalDocks.ValueOrDefault(control, LinerPanelHorizontalDock.Left) : LinerPanelHorizontalDock.Left;
            });
        }
        public void SetHorizontalDock(Control control, LinerPanelHorizontalDock value)
        {
            Skin.ExceptionIgnore(delegate
            {
                if (control == null || CtlHorizontalDocks == null)
                {
                    return;
                }
                CtlHorizontalDocks[control] = value;
                PerformLayout();
            });
        }
        /// <summary>
        /// Only direct children of this panel get the VerticalDock and HorizontalDock properties.
        /// </summary>
        public bool CanExtend(object extendObject)
        {
            Control x = extendObject as Control;
            return x != null && x.Parent == this;
        }
    }
}
