using System;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Interop;

namespace Ralvero.Common.Wpf
{
    /// <summary>
    /// A Window whose caption buttons can be hidden one by one (the control box with all its
    /// buttons, or the maximize or minimize button), as WinForms' ControlBox, MaximizeBox and
    /// MinimizeBox do. The window style is set once the window handle exists, and again on change.
    /// </summary>
    public class WindowEx : Window
    {
        const int GWL_STYLE = -16;
        const int WS_SYSMENU = 0x00080000;
        const int WS_MINIMIZEBOX = 0x00020000;
        const int WS_MAXIMIZEBOX = 0x00010000;

        [DllImport("user32.dll")]
        static extern int GetWindowLong(IntPtr hWnd, int nIndex);
        [DllImport("user32.dll")]
        static extern int SetWindowLong(IntPtr hWnd, int nIndex, int dwNewLong);

        bool _ControlBoxVisible = true;
        bool _MaximizeBoxVisible = true;
        bool _MinimizeBoxVisible = true;

        public bool ControlBoxVisible { get { return _ControlBoxVisible; } set { _ControlBoxVisible = value; ApplyStyle(); } }
        public bool MaximizeBoxVisible { get { return _MaximizeBoxVisible; } set { _MaximizeBoxVisible = value; ApplyStyle(); } }
        public bool MinimizeBoxVisible { get { return _MinimizeBoxVisible; } set { _MinimizeBoxVisible = value; ApplyStyle(); } }

        protected override void OnSourceInitialized(EventArgs e)
        {
            base.OnSourceInitialized(e);
            ApplyStyle();
        }

        private void ApplyStyle()
        {
            var hWnd = new WindowInteropHelper(this).Handle;
            if (hWnd == IntPtr.Zero) { return; }
            var style = GetWindowLong(hWnd, GWL_STYLE);
            style = ControlBoxVisible ? style | WS_SYSMENU : style & ~WS_SYSMENU;
            style = MaximizeBoxVisible ? style | WS_MAXIMIZEBOX : style & ~WS_MAXIMIZEBOX;
            style = MinimizeBoxVisible ? style | WS_MINIMIZEBOX : style & ~WS_MINIMIZEBOX;
            SetWindowLong(hWnd, GWL_STYLE, style);
        }
    }
}
