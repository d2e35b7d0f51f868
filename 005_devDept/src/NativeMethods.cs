/*
 * Declares user32 entry points for window-procedure replacement, touch and gesture input, and adds
 * helpers that split integers into halves and pack angles into 16 bits. The low-part helpers
 * truncate. The high-part helpers shift and then mask, and the signed ones cast the masked value
 * back so the sign survives.
 */
using System;
using System.Runtime.InteropServices;

using devDept.Eyeshot.Multitouch.Interop;

internal static partial class NativeMethods
{
    // user32
    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Bool)]
    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "SetProcessDPIAware")]
    public static extern bool SetProcessDPIAware();

    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Bool)]
    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "IsWindow")]
    public static extern bool IsWindow(System.IntPtr p0);

    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Bool)]
    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "ScreenToClient")]
    public static extern bool ScreenToClient(System.IntPtr p0, ref devDept.Eyeshot.Multitouch.Interop.POINT p1);


    /// <summary>
    /// Both setters take a managed WindowProc delegate; the caller must keep that delegate
    /// referenced while the window uses it, since the marshaller doesn't keep it alive.
    /// </summary>
    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "SetWindowLongPtr")]
    public static extern System.IntPtr SetWindowLongPtr(System.IntPtr p0, int p1, NativeMethods.WindowProc p2);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "SetWindowLong")]
    public static extern System.IntPtr SetWindowLong(System.IntPtr p0, int p1, NativeMethods.WindowProc p2);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "CallWindowProc")]
    public static extern uint CallWindowProc(System.IntPtr p0, System.IntPtr p1, int p2, System.IntPtr p3, System.IntPtr p4);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "GetSystemMetrics")]
    public static extern int GetSystemMetrics(NativeMethods.jf p0);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "RegisterTouchWindow")]
    public static extern bool RegisterTouchWindow(System.IntPtr p0, NativeMethods.jh p1);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "UnregisterTouchWindow")]
    public static extern bool UnregisterTouchWindow(System.IntPtr p0);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "IsTouchWindow")]
    public static extern bool IsTouchWindow(System.IntPtr p0, out uint p1);

    /// <summary>
    /// The array is marshalled in and out, so it is filled in place; the input handle is released
    /// with CloseTouchInputHandle.
    /// </summary>
    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "GetTouchInputInfo")]
    public static extern bool GetTouchInputInfo(System.IntPtr p0, int p1, [System.Runtime.InteropServices.In][System.Runtime.InteropServices.Out] devDept.Eyeshot.Multitouch.Interop.TOUCHINPUT[] p2, int p3);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "CloseTouchInputHandle")]
    public static extern void CloseTouchInputHandle(System.IntPtr p0);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "SetProp")]
    public static extern bool SetProp(System.IntPtr p0, string p1, System.IntPtr p2);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "SetGestureConfig")]
    public static extern bool SetGestureConfig(System.IntPtr p0, uint p1, uint p2, devDept.Eyeshot.Multitouch.Interop.GESTURECONFIG[] p3, uint p4);

    /// <summary>
    /// The info is written back through the ref struct; the gesture handle is released with
    /// CloseGestureInfoHandle.
    /// </summary>
    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "GetGestureInfo")]
    public static extern bool GetGestureInfo(System.IntPtr p0, ref devDept.Eyeshot.Multitouch.Interop.GESTUREINFO p1);

    [System.Runtime.InteropServices.DllImportAttribute("user32", EntryPoint = "CloseGestureInfoHandle")]
    public static extern bool CloseGestureInfoHandle(System.IntPtr p0);

    public static ushort LowWord(uint g)
    {
        return (ushort)g;
    }

    public static ushort HighWord(uint g)
    {
        return (ushort)((g >> 16) & 0xffff);
    }

    public static uint LowDWord(ulong l)
    {
        return (uint)(l & 0xffffffffL);
    }

    public static uint HighDWord(ulong l)
    {
        return (uint) ((l >> 32) & 0xffffffffL);
    }

    public static short LowWord(int i)
    {
        return (short)i;
    }

    public static short HighWord(int i)
    {
        // Example: 0xFFFF0001 as an int is -65535; shifting by 16 gives -1, masking gives 0xFFFF,
        // and the short cast turns that back into -1.
        return (short)((i >> 16) & 0xffff);
    }

    public static int LowDWord(long l)
    {
        return (int)l;
    }

    public static int HighDWord(long l)
    {
        // The masked long can reach 0xFFFFFFFF; the int cast wraps values above int.MaxValue to
        // negatives in the default unchecked context, so -1L gives -1.
        return (int) ((l >> 32) & 0xffffffffL);
    }

    /// <summary>
    /// Maps the range -2π to +2π onto 0 to 65535. For example, 0 gives 32767.5, which truncates to
    /// 32767. The angle is in radians and may be fractional or negative.
    /// </summary>
    public static ushort EncodeAngle(double angle)
    {
        // The input must stay within -2π to 2π, because the double-to-ushort cast doesn't clamp.
        return (ushort)(((angle + 2.0 * 3.14159265) / (4.0 * 3.14159265) * 65535.0));
    }

    /// <summary>
    /// Reverses EncodeAngle up to truncation: 32767 decodes to about -0.0000959, not 0.
    /// </summary>
    public static double DecodeAngle (ushort arg)
    {
        return ((double)(arg) / 65535.0 * 4.0 * 3.14159265) - 2.0 * 3.14159265;
    }

    public struct GestureInfo
    {
        public uint Size;
        public uint Flags;

        public System.IntPtr Window;
        public devDept.Eyeshot.Multitouch.Interop.POINTS Location;

        public uint Id;
    }

    /// <summary>
    /// Signature of the window procedure passed to SetWindowLong and SetWindowLongPtr: a handle, an
    /// int message and two pointer-sized parameters.
    /// </summary>
    public delegate uint WindowProc(System.IntPtr p0, int p1, System.IntPtr p2, System.IntPtr p3);
}
