/*
 * Reads and sets a TextBox's scroll offsets through Win32. The getter reads the horizontal and
 * vertical scroll bar positions, and the setter sends a scroll message for each axis.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.Drawing;

namespace Ralvero.Common.UI
{
	public static class TextBoxMixIn
	{
		const int SB_HORZ = 0x0;
		const int SB_VERT = 0x1;
		const int WM_HSCROLL = 276;
		const int WM_VSCROLL = 277;
		const int SB_THUMBPOSITION = 4;
		[DllImport("USER32.DLL", CharSet = CharSet.Auto)]
		private static extern int GetScrollPos(IntPtr hWnd, int nBar);
		[DllImport("user32.dll")]
		private static extern int SetScrollPos(IntPtr hWnd, int nBar, int nPos, bool bRedraw);
		[DllImport("user32.dll")]
		private static extern int SendMessage(IntPtr hWnd, int wMsg, int wParam, int lParam);
		public static Point GetScrollPos(this TextBox textBox)
		{
			return new Point(
					GetScrollPos(textBox.Handle, SB_HORZ),
					GetScrollPos(textBox.Handle, SB_VERT));
		}
		public static void SetScrollPos(this TextBox textBox, Point newPos)
		{
			// Position in the high word, SB_THUMBPOSITION in the low word: Y of 3 gives 3 << 16 |
			// 4 = 196612, so only 16 bits of position fit.
			SendMessage(textBox.Handle, WM_HSCROLL, newPos.X << 16 | SB_THUMBPOSITION, 0);
			SendMessage(textBox.Handle, WM_VSCROLL, newPos.Y << 16 | SB_THUMBPOSITION, 0);
		}
	}
}
