using System;
using System.Runtime.InteropServices;

namespace Ralvero.Common.UI
{
    /// <summary>The user32 calls and constants the UI uses (Windows only)</summary>
    public static class WinApi
    {
        /// <summary>System menu command ids</summary>
        public enum SID : uint
        {
            SC_SIZE = 0xF000,
            SC_MOVE = 0xF010,
            SC_MINIMIZE = 0xF020,
            SC_MAXIMIZE = 0xF030,
            SC_CLOSE = 0xF060,
            SC_RESTORE = 0xF120
        }

        [DllImport("user32.dll")]
        [return: MarshalAs(UnmanagedType.Bool)]
        public static extern bool PeekMessage(out MSG lpMsg, int hWnd, int wMsgFilterMin, int wMsgFilterMax, EPeekMessageOption wRemoveMsg);
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct MSG
    {
        public IntPtr hwnd;
        public int message;
        public IntPtr wParam;
        public IntPtr lParam;
        public int time;
        public int ptX;
        public int ptY;
    }

    [Flags]
    public enum EPeekMessageOption
    {
        PM_NOREMOVE = 0,
        PM_REMOVE = 1,
        PM_NOYIELD = 2
    }

    /// <summary>Menu item flags</summary>
    [Flags]
    public enum EMF : uint
    {
        MF_BYCOMMAND = 0,
        MF_GRAYED = 0x1,
        MF_DISABLED = 0x2,
        MF_BYPOSITION = 0x400
    }
}
