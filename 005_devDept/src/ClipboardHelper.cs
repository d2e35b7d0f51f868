/*
 * Puts a GDI+ metafile on the Windows clipboard as an enhanced metafile through Win32 calls. The
 * metafile's handle is duplicated with CopyEnhMetaFile and the copy is given to the clipboard. The
 * original handle is always deleted afterward, while the copy is deleted only when the clipboard
 * did not take it.
 */
using System;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;

internal sealed class ClipboardHelper
{
    // Use interop to set the clipboard data directly.
    [DllImport("user32.dll")]
    static extern bool OpenClipboard(IntPtr hWndNewOwner);

    [DllImport("user32.dll")]
    static extern bool EmptyClipboard();

    [DllImport("user32.dll")]
    static extern IntPtr SetClipboardData(uint uFormat, IntPtr data);

    [DllImport("user32.dll")]
    static extern bool CloseClipboard();

    // Enhanced Metafile imports
    [DllImport("gdi32.dll")]
    private static extern IntPtr CopyEnhMetaFile(IntPtr hemfSrc, IntPtr hNULL);

    [DllImport("gdi32.dll", SetLastError = true)]
    private static extern bool DeleteEnhMetaFile(IntPtr hemf);

    public static bool CopyMetafileToClipboard(IntPtr windowHandle, Metafile mf)
    {
        
        bool r = false;

        // GetHenhmetafile hands over the metafile's underlying EMF handle, which is why this
        // method deletes that handle itself. After this call, mf should not be used for drawing.
        IntPtr emfHandle = mf.GetHenhmetafile();

        if (!emfHandle.Equals(new IntPtr(0)))
        {
            IntPtr hEMF = CopyEnhMetaFile(emfHandle, new IntPtr(0));
            if (!hEMF.Equals(new IntPtr(0)))
            {
                if (OpenClipboard(windowHandle))
                {
                    if (EmptyClipboard())
                    {
                        IntPtr hRes = SetClipboardData(14 /* CF_ENHMETAFILE */ , hEMF);
                        // SetClipboardData returns the handle it accepted, and on success the
                        // clipboard owns hEMF; that is why hEMF is deleted below only when r is
                        // false.
                        r = hRes.Equals(hEMF);
                        CloseClipboard();
                    }
                }
                if (!r)
                    DeleteEnhMetaFile(hEMF);
            }
            DeleteEnhMetaFile(emfHandle);
        }

        return r;
    }
}
