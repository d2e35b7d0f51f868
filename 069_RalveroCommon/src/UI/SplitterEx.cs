/*
 * Extends the WinForms Splitter with a hover back colour and an arrow image that shows the
 * collapse state. A double-click collapses the control it resizes, or restores it. A 50 ms timer
 * keeps re-resolving the displayed colour. The arrow is rebuilt whenever the colour, dock,
 * position or target size may have changed. The target is found through Splitter's non-public
 * FindTarget method when it exists; otherwise a fallback chooses the next visible sibling with the
 * same dock.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Drawing;
using Ralvero.Common.Data;
using System.Reflection;

namespace Ralvero.Common.UI
{
	public class SplitterEx : System.Windows.Forms.Splitter
	{
		/// <summary>
		/// Polling lets the hover colour follow the mouse without handling mouse events. The timer
		/// runs until Dispose turns it off.
		/// </summary>
		readonly Timer RefreshTimer;

		/// <summary>
		/// Holds the colour that was asked for, while base.BackColor holds the resolved one.
		/// Transparent means the parent's colour is used.
		/// </summary>
		private Color _BackColor = Color.Transparent;
		private Color _MouseOverBackColor = Color.Empty;
		private Image _ArrowImage;

		//--------
		private int ExpandTargetSize { get; set; }
		private bool _CanExpand { get; set; }
		//--------

		private static Func<Splitter, Control> FindTargetDelegate { get; }
		private ControlHelper Helper { get; }
		//--------
		static SplitterEx()
		{
			var flags = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.InvokeMethod;
			FindTargetDelegate = typeof(Splitter).GetMethod("FindTarget", flags) != null
				? typeof(Splitter).CreateMethodDelegate<Func<Splitter, Control>>("FindTarget", flags)
				// Mono's Splitter has no FindTarget: the target is the next visible control of the parent docked the same way.
				: s => s.Parent?.Controls.Cast<Control>().SkipWhile(c => c != s).Skip(1).FirstOrDefault(c => c.Visible && c.Dock == s.Dock);
		}
		public SplitterEx()
			: base()
		{
			// Zero lets a collapse shrink the target completely.
			MinSize = 0;
			this.Helper = new ControlHelper(this);

			RefreshTimer = new Timer();
			RefreshTimer.Interval = 50;
			RefreshTimer.Tick += RefreshTimer_Tick;
			RefreshTimer.Enabled = true;
		}
		protected override void Dispose(bool disposing)
		{
			RefreshTimer.Enabled = false;
			RefreshTimer.Tick -= RefreshTimer_Tick;
			base.Dispose(disposing);
		}
		void RefreshTimer_Tick(object sender, EventArgs e)
		{
			Skin.ExceptionIgnore(() => RefreshBackColor());
		}
		/// <summary>
		/// Uses MouseOverBackColor only when the mouse is over the splitter, it is enabled and the
		/// colour is not Empty. Transparent is then replaced by the parent's colour, or
		/// SystemColors.Control when there is no parent. The arrow is rebuilt because its shade
		/// depends on the resolved colour.
		/// </summary>
		void RefreshBackColor()
		{
			var backcolor = this.BackColor;

			if (Helper.MouseIsOver && this.Enabled)
			{
				if (this.MouseOverBackColor.IsEmpty.Not())
				{
					backcolor = this.MouseOverBackColor;
				}
			}

			if (backcolor == Color.Transparent)
			{
				backcolor = this.Parent?.BackColor ?? SystemColors.Control;
			}

			base.BackColor = backcolor;

			RefreshBackgroundImage();
		}
		/// <summary>
		/// Hides the base property, so code that holds a Control reference reads the resolved base
		/// colour, not this stored one.
		/// </summary>
		new
		public Color BackColor
		{
			get { return _BackColor; }
			set
			{
				if (_BackColor == value)
					return;

				_BackColor = value;

				RefreshBackColor();
			}
		}
		public Color MouseOverBackColor
		{
			get { return _MouseOverBackColor; }
			set
			{
				if (_MouseOverBackColor == value)
					return;

				_MouseOverBackColor = value;

				RefreshBackColor();
			}
		}
		//--------
		public bool CanExpand
		{
			get { return _CanExpand; }
			set
			{
				if (_CanExpand == value)
					return;

				_CanExpand = value;

				RefreshBackgroundImage();
			}
		}

		//--------
		protected override void OnDoubleClick(EventArgs e)
		{
			base.OnDoubleClick(e);

			Expand();
		}
		/// <summary>
		/// Example with MinSize 0: a target 200 wide collapses to 0 and 200 is stored; the next
		/// double-click restores 200. If the stored size is at most MinSize, one fifth of the
		/// parent is used, so a parent 800 wide gives 160.
		/// </summary>
		private void Expand()
		{
			if (this.CanExpand.Not())
				return;

			var target = GetSplitTarget();
			if (target == null)
				return;

			var newsize = 0;

			if (GetTargetIsExpand(target))
			{
				//hide

				this.ExpandTargetSize = GetControlSize(target);
				newsize = MinSize;
			}
			else
			{
				//show

				newsize = this.ExpandTargetSize;
				if (newsize <= this.MinSize)
				{
					newsize = GetControlSize(this.Parent) / 5;
				}
			}

			SetControlSize(target, newsize);
		}
		private bool GetTargetIsExpand(Control target)
		{
			return GetControlSize(target) > this.MinSize;
		}
		//--------
		private int GetControlSize(Control ctl)
		{
			if (ctl == null)
			{
				return 0;
			}
			if (this.Dock.EqualsAny(DockStyle.Left, DockStyle.Right))
			{
				return ctl.Width;
			}
			return ctl.Height;
		}
		private void SetControlSize(Control ctl, int size)
		{
			if (ctl == null)
			{
				return;
			}
			if (this.Dock.EqualsAny(DockStyle.Left, DockStyle.Right))
			{
				ctl.Width = size;
				return;
			}
			ctl.Height = size;
		}
		/// <summary>
		/// Distance from the docked edge: with Bottom docking, a parent 500 high and the control's
		/// Bottom at 480 give 20.
		/// </summary>
		private int GetControlLocation(Control ctl)
		{
			if (ctl == null)
			{
				return 0;
			}
			if (ctl.Parent == null)
			{
				return 0;
			}
			switch (this.Dock)
			{
				case DockStyle.Top: return ctl.Top;
				case DockStyle.Bottom: return ctl.Parent.Height - ctl.Bottom;
				case DockStyle.Left: return ctl.Left;
				case DockStyle.Right: return ctl.Parent.Width - ctl.Right;
				default: return 0;
			}
		}
		private Control GetSplitTarget()
		{
			return FindTargetDelegate(this);
		}
		//--------
		private void RefreshBackgroundImage()
		{
			this.BackgroundImageLayout = ImageLayout.Zoom;

			var oldArrow = _ArrowImage;
			_ArrowImage = this.CanExpand ? GetArrowImage() : null;
			this.BackgroundImage = _ArrowImage;
			if (oldArrow != null && !ReferenceEquals(oldArrow, _ArrowImage))
			{
				oldArrow.Dispose();
			}
		}
		/// <summary>
		/// A light back colour gives a dark arrow. The direction follows the dock while the target
		/// is expanded and is reversed while it is collapsed. The image is sized to the splitter's
		/// own thickness.
		/// </summary>
		private Image GetArrowImage()
		{
			var arrow = new ArrowImage();
			{
				arrow.IsDark = base.BackColor.IsLight();
			}

			var direction = this.Dock;
			if (this.GetTargetIsExpand(this.GetSplitTarget()).Not())
			{
				direction = direction.Reverse();
			}
			arrow.SetDirection(direction);

			return arrow.Get(this.GetControlSize(this));
		}
		//-------
		protected override void OnDockChanged(EventArgs e)
		{
			base.OnDockChanged(e);
			RefreshBackgroundImage();
		}
		protected override void OnMove(EventArgs e)
		{
			base.OnMove(e);
			RefreshBackgroundImage();
		}
		protected override void OnParentChanged(EventArgs e)
		{
			base.OnParentChanged(e);
			RefreshBackgroundImage();
		}
		protected override void OnSplitterMoved(SplitterEventArgs e)
		{
			base.OnSplitterMoved(e);
			RefreshBackgroundImage();
		}
		//--------
		public void AdjustPosition()
		{
			var target = GetSplitTarget();
			if (target == null)
				return;

			this.SplitPosition = GetControlSize(target);
		}
		//--------
		private int GetExtraSize()
		{
			// Example: parent 800, splitter at 200 and 4 thick give 596.
			return this.GetControlSize(this.Parent) - GetControlLocation(this) - GetControlSize(this);
		}
	}
}
