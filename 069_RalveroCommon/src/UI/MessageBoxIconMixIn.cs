/*
 * Maps a MessageBoxIcon value to a drawable Icon, preferring the shell's stock icons and falling
 * back to the SystemIcons set. On Windows NT version 6 or later, Icon asks shell32 for the stock
 * icon and returns a managed copy. It then releases the shell's handle. On older systems, on a
 * failed call or on any exception, it uses SystemIcon instead.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.InteropServices; // DllImport

namespace Ralvero.Common.UI
{
    internal static class MessageBoxIconMixIn
    {
        private const Int32 MAX_PATH = 260;

        private const UInt32 SHGSI_ICON = 0x00000100;
        private const UInt32 SHGSI_LARGEICON = 0x00000000;

        private const UInt32 SIID_ERROR = 80;
        private const UInt32 SIID_WARNING = 78;
        private const UInt32 SIID_INFO = 79;
        private const UInt32 SIID_HELP = 23;

        /// <summary>
        /// The layout must match the native struct, whose path field is a fixed buffer of MAX_PATH
        /// wide characters.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet=CharSet.Unicode)]
        private struct SHSTOCKICONINFO
        {
            public UInt32 cbSize;
            public IntPtr hIcon;
            public Int32 iSysIconIndex;
            public Int32 iIcon;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = MAX_PATH)]
            public String szPath;
        }

        [DllImport("shell32.dll", EntryPoint = "SHGetStockIconInfo")]
        static extern Int32 SHGetStockIconInfo(UInt32 siid, UInt32 uFlags, ref SHSTOCKICONINFO sii);

        [DllImport("user32.dll", SetLastError = true)]
        [return: MarshalAs(UnmanagedType.Bool)]
        private static extern Boolean DestroyIcon(IntPtr hIcon);

        public static Icon Icon(this MessageBoxIcon icon)
        {
            try
            {
                // The stock icon call is only attempted on NT version 6 or later; other platforms
                // go straight to the SystemIcons mapping.
                if (Environment.OSVersion.Platform != PlatformID.Win32NT
                    || Environment.OSVersion.Version.Major < 6)
                    return icon.SystemIcon();

                UInt32 id;
                // Enum aliases such as Hand, Stop, Exclamation and Asterisk share values with
                // these four cases, so they map the same way.
                switch (icon)
                {
                    case MessageBoxIcon.Error:
                        id = SIID_ERROR;
                        break;
                    case MessageBoxIcon.Warning:
                        id = SIID_WARNING;
                        break;
                    case MessageBoxIcon.Information:
                        id = SIID_INFO;
                        break;
                    case MessageBoxIcon.Question:
                        id = SIID_HELP;
                        break;
                    // None or any unlisted value returns null, without trying the fallback.
                    default:
                        return null;
                }

                SHSTOCKICONINFO sii = new SHSTOCKICONINFO();
                // cbSize must be set before the call; Marshal.SizeOf includes the 260-character
                // path buffer.
                sii.cbSize = (UInt32)Marshal.SizeOf(typeof(SHSTOCKICONINFO));

                // A nonzero HRESULT means failure.
                if (SHGetStockIconInfo(id, SHGSI_ICON, ref sii) != 0)
                    return icon.SystemIcon();

                try
                {
                    // FromHandle does not own the handle, so the clone is kept and the handle is
                    // freed in finally.
                    using (Icon shellIcon = System.Drawing.Icon.FromHandle(sii.hIcon))
                        return (Icon)shellIcon.Clone();
                }
                finally
                {
                    DestroyIcon(sii.hIcon);
                }
            }
            catch
            {
                return icon.SystemIcon();
            }
        }

        /// <summary>
        /// Uses SystemIcons.Exclamation for Warning; unlisted values give null.
        /// </summary>
        private static Icon SystemIcon(this MessageBoxIcon icon)
        {
            switch (icon)
            {
                case MessageBoxIcon.Error:
                    return SystemIcons.Error;
                case MessageBoxIcon.Warning:
                    return SystemIcons.Exclamation;
                case MessageBoxIcon.Information:
                    return SystemIcons.Information;
                case MessageBoxIcon.Question:
                    return SystemIcons.Question;
            }
            return null;
        }
    }
}
