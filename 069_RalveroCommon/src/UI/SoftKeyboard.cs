/*
 * Starts the on-screen touch keyboard program and closes it again, each time on a background
 * AsyncWork kept in the shared static Work. Open and Close both first call CancelWork, and skip
 * the request if the previous work is still busy after cancelling. Close finds the keyboard window
 * by its class name, waits for it to become visible, and then sends it a system close command.
 */
using Ralvero.Common.Data;
using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace Ralvero.Common.UI
{
	public static class SoftKeyboard
	{
		const int scClose = 0xF060;
		const int wmSyscommand = 274;
		const int GWL_STYLE = -16;
		const int WS_VISIBLE = 0x10000000;
		[DllImport("USER32.DLL", SetLastError = false, EntryPoint = "FindWindow")]
		private static extern IntPtr FindWindow(string lpClassName, string lpWindowName);

		[DllImport("user32.dll", SetLastError = false, CharSet = CharSet.Auto, EntryPoint = "SendMessage")]
		private static extern IntPtr SendMessage(IntPtr hWnd, int msg, int wParam, int lParam);


		[DllImport("user32.dll", SetLastError = false, EntryPoint = "GetWindowLong")]
		private static extern uint GetWindowLong(IntPtr hWnd, int nIndex);

		private static AsyncWork Work { get; set; }
		private static string Path
		{
			get
			{
				// Removing " (x86)" turns a folder such as "C:\Program Files (x86)\Common Files"
				// into "C:\Program Files\Common Files", so the path points at the native folder.
				return Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles).Replace(" (x86)", "") + @"\microsoft shared\ink\TabTip.exe";
			}
		}
		public static void Open()
		{
			if (CancelWork().Not())
			{
				return;
			}
			Work = new AsyncWork();

			Work.Start(() =>
			{
				System.Diagnostics.Process.Start(Path).Dispose();
			});
		}
		public static void Close()
		{
			if (CancelWork().Not())
			{
				return;
			}
			Work = new AsyncWork();

			Work.Start(() =>
			{
				var ptrWindow = FindWindow(
				  "IPTip_Main_Window", null);

				if (ptrWindow == IntPtr.Zero)
				{
					return;
				}

				// This polls up to 30 times at 100 ms, about three seconds in all. If the window
				// never becomes visible, the loop ends and the close message is still sent.
				for (int i = 0; i < 30; i++)
				{
					if ((GetWindowLong(ptrWindow, GWL_STYLE) & WS_VISIBLE) == WS_VISIBLE)
					{
						break;
					}
					if (Work.CancellationPending)
					{
						return;
					}
					Thread.Sleep(100);
				}
				SendMessage(ptrWindow,
				  wmSyscommand,
				  scClose, 0);
			});
		}
		/// <summary>
		/// Returns true when there is no work or it is idle. Otherwise it cancels and waits with a
		/// limit of 1000. It returns false if the work is still busy, and the caller then drops its
		/// request.
		/// </summary>
		private static bool CancelWork()
		{
			if (Work == null || Work.IsBusy.Not())
			{
				return true;
			}
			Work.CancelAndWait(false, 1000);

			if (Work.IsBusy)
			{
				return false;
			}
			return true;
		}
	}
}
