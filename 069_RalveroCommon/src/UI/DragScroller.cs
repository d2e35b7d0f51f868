/*
 * Lets the user scroll a ScrollableControl by dragging with the mouse. Start stores the control
 * and hooks the same three mouse handlers on it and on a filtered set of its children, and End
 * unhooks them and clears the control. Mouse down records the screen position, each move while
 * dragging scrolls by the change since the last event, and mouse up ends the drag.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using System.Drawing;

namespace Ralvero.Common.UI
{
	/// <summary>
	/// הזזת הצגה בטופס באמצעת גרירה
	/// (Drag Scroller Class implements drag scrolling with the mouse)
	/// </summary>
	class DragScroller
	{
		/// <summary>
		/// Set only between a mouse down and the next mouse up on any hooked control.
		/// </summary>
		bool isDragging = false;
		/// <summary>
		/// Screen coordinates, taken from Control.MousePosition rather than e.Location, so deltas
		/// stay correct when the events come from different child controls.
		/// </summary>
		Point lastPoint;
		ScrollableControl Ctl;
		
		public void Start( ScrollableControl ctl )
		{
			Skin.ExceptionLog( delegate
			{
				Ctl = ctl;
				foreach( Control crtl in GetChildList() )
				{
					crtl.MouseDown += new MouseEventHandler( Panel_MouseDown );
					crtl.MouseMove += new MouseEventHandler( Panel_MouseMove );
					crtl.MouseUp += new MouseEventHandler( Panel_MouseUp );
				}
			});
		}
		
		public void End()
		{
			Skin.ExceptionLog( delegate
			{
				// The list is rebuilt here rather than stored, so only controls that still pass
				// the filter are unhooked.
				foreach( Control crtl in GetChildList() )
				{
					crtl.MouseDown -= new MouseEventHandler( Panel_MouseDown );
					crtl.MouseMove -= new MouseEventHandler( Panel_MouseMove );
					crtl.MouseUp -= new MouseEventHandler( Panel_MouseUp );
				}
				Ctl = null;
			});
		}
		
		List<Control> GetChildList()
		{
			List<Control> lst = new List<Control>();
			lst.Add( Ctl );
			// Panels with AutoScroll are skipped, so dragging inside them is left to their own
			// scrolling.
			foreach( Control child in Ctl.CreateControlList<Control>( false ) ) {
				if( child is Panel || child is Label || child is UserControl || child is PictureBox || child is TextBox || child is DateTimePicker ) {
					Panel panel = child as Panel;
					if( panel == null || ! panel.AutoScroll ) {
						lst.Add( child );
					}
				}
			}
			return lst;
		}
		
		void Panel_MouseDown( object sender, MouseEventArgs e )
		{
			this.isDragging = true;
			this.lastPoint = Control.MousePosition;
		}
		
		void Panel_MouseMove( object sender, MouseEventArgs e )
		{
			if( this.isDragging ) {
				Point currentPoint = Control.MousePosition;
				int dx = currentPoint.X - this.lastPoint.X;
				int dy = currentPoint.Y - this.lastPoint.Y;
				this.lastPoint = currentPoint;
				// The AutoScrollPosition getter returns negative offsets while the setter takes
				// positive ones, hence the negation. Example: getter (-50,-20) and a drag 10
				// pixels right gives (40,20), so the content follows the mouse.
				Ctl.AutoScrollPosition = new Point( -Ctl.AutoScrollPosition.X - dx, -Ctl.AutoScrollPosition.Y - dy );
			}
		}

		void Panel_MouseUp( object sender, MouseEventArgs e )
		{
			this.isDragging = false;
		}
	}
}
