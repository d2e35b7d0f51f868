// Stand-in for Managed DirectX's DirectInput (Microsoft.DirectX.DirectInput): the system keyboard and mouse
// as polled devices, fed from the WinForms message loop (key up/down and wheel messages) and the cursor
// position and buttons. With Foreground cooperation a device is lost while the program has no active
// window, and reading it then throws until it is acquired again.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.DirectX.DirectInput
{
    /// <summary>Keyboard keys by their DirectInput scan codes.</summary>
    public enum Key
    {
        BackSpace = 0x0E, Tab = 0x0F, LeftControl = 0x1D, LeftShift = 0x2A, RightShift = 0x36, Multiply = 0x37,
        Space = 0x39, F4 = 0x3E, F8 = 0x42, F9 = 0x43, Scroll = 0x46, NumPad7 = 0x47, NumPad8 = 0x48, NumPad9 = 0x49,
        Subtract = 0x4A, NumPad4 = 0x4B, NumPad5 = 0x4C, NumPad6 = 0x4D, Add = 0x4E, NumPad1 = 0x4F, NumPad2 = 0x50,
        NumPad3 = 0x51, NumPad0 = 0x52, Decimal = 0x53, F12 = 0x58, RightControl = 0x9D, Divide = 0xB5, Pause = 0xC5,
        Home = 0xC7, End = 0xCF, Insert = 0xD2, Delete = 0xD3
    }

    [Flags]
    public enum CooperativeLevelFlags { Exclusive = 1, NonExclusive = 2, Foreground = 4, Background = 8, NoWindowsKey = 16 }

    public static class SystemGuid
    {
        public static readonly Guid Keyboard = new Guid("6F1D2B61-D5A0-11CF-BFC7-444553540000");
        public static readonly Guid Mouse = new Guid("6F1D2B60-D5A0-11CF-BFC7-444553540000");
    }

    public class InputException : Exception
    {
        public InputException(string message) : base(message) { }
    }

    public class NotAcquiredException : InputException
    {
        public NotAcquiredException() : base("The device is not acquired.") { }
    }

    public class InputLostException : InputException
    {
        public InputLostException() : base("Access to the device has been lost; acquire it again.") { }
    }

    public class KeyboardState
    {
        readonly HashSet<Keys> down;
        internal KeyboardState(HashSet<Keys> down) { this.down = down; }

        public bool this[Key key]
        {
            get
            {
                switch (key)
                {
                    case Key.LeftShift: return down.Contains(Keys.LShiftKey) || down.Contains(Keys.ShiftKey);
                    case Key.RightShift: return down.Contains(Keys.RShiftKey) || down.Contains(Keys.ShiftKey);
                    case Key.LeftControl: return down.Contains(Keys.LControlKey) || down.Contains(Keys.ControlKey);
                    case Key.RightControl: return down.Contains(Keys.RControlKey) || down.Contains(Keys.ControlKey);
                    default: return down.Contains(ToKeys(key));
                }
            }
        }

        static Keys ToKeys(Key key)
        {
            switch (key)
            {
                case Key.BackSpace: return Keys.Back;
                case Key.Tab: return Keys.Tab;
                case Key.Multiply: return Keys.Multiply;
                case Key.Space: return Keys.Space;
                case Key.F4: return Keys.F4;
                case Key.F8: return Keys.F8;
                case Key.F9: return Keys.F9;
                case Key.F12: return Keys.F12;
                case Key.Scroll: return Keys.Scroll;
                case Key.Subtract: return Keys.Subtract;
                case Key.Add: return Keys.Add;
                case Key.Decimal: return Keys.Decimal;
                case Key.Divide: return Keys.Divide;
                case Key.Pause: return Keys.Pause;
                case Key.Home: return Keys.Home;
                case Key.End: return Keys.End;
                case Key.Insert: return Keys.Insert;
                case Key.Delete: return Keys.Delete;
                case Key.NumPad0: return Keys.NumPad0;
                case Key.NumPad1: return Keys.NumPad1;
                case Key.NumPad2: return Keys.NumPad2;
                case Key.NumPad3: return Keys.NumPad3;
                case Key.NumPad4: return Keys.NumPad4;
                case Key.NumPad5: return Keys.NumPad5;
                case Key.NumPad6: return Keys.NumPad6;
                case Key.NumPad7: return Keys.NumPad7;
                case Key.NumPad8: return Keys.NumPad8;
                case Key.NumPad9: return Keys.NumPad9;
                default: return Keys.None;
            }
        }
    }

    /// <summary>Mouse movement since the last read (X, Y in pixels, Z in wheel units) and the buttons.</summary>
    public struct MouseState
    {
        public int X, Y, Z;
        byte[] buttons;

        internal MouseState(int x, int y, int z, byte[] buttons) { X = x; Y = y; Z = z; this.buttons = buttons; }

        /// <summary>128 for each pressed button: left, right, middle, then the extra buttons.</summary>
        public byte[] GetMouseButtons() { return buttons ?? new byte[8]; }
    }

    public class Device : IDisposable
    {
        readonly Guid kind;
        Control window;
        CooperativeLevelFlags level = CooperativeLevelFlags.NonExclusive | CooperativeLevelFlags.Background;
        bool acquired;
        Point lastCursor;
        int lastWheel;

        public Device(Guid deviceGuid)
        {
            if (deviceGuid != SystemGuid.Keyboard && deviceGuid != SystemGuid.Mouse) throw new InputException("Unknown device.");
            kind = deviceGuid;
            MessageWatcher.Install();
        }

        public void SetCooperativeLevel(Control parent, CooperativeLevelFlags flags) { window = parent; level = flags; }

        public void Acquire()
        {
            if (Lost()) throw new InputLostException();
            if (!acquired)
            {
                lastCursor = Cursor.Position;
                lastWheel = MessageWatcher.Wheel;
            }
            acquired = true;
        }

        public void Unacquire() { acquired = false; }

        bool Lost()
        {
            return (level & CooperativeLevelFlags.Foreground) != 0 && Form.ActiveForm == null;
        }

        void Check()
        {
            if (acquired && Lost()) { acquired = false; MessageWatcher.Down.Clear(); throw new InputLostException(); }
            if (!acquired) throw new NotAcquiredException();
        }

        public KeyboardState GetCurrentKeyboardState()
        {
            if (kind != SystemGuid.Keyboard) throw new InputException("Not a keyboard.");
            Check();
            return new KeyboardState(new HashSet<Keys>(MessageWatcher.Down));
        }

        public MouseState CurrentMouseState
        {
            get
            {
                if (kind != SystemGuid.Mouse) throw new InputException("Not a mouse.");
                Check();
                Point p = Cursor.Position;
                int wheel = MessageWatcher.Wheel;
                var buttons = new byte[8];
                MouseButtons b = Control.MouseButtons;
                if ((b & MouseButtons.Left) != 0) buttons[0] = 128;
                if ((b & MouseButtons.Right) != 0) buttons[1] = 128;
                if ((b & MouseButtons.Middle) != 0) buttons[2] = 128;
                if ((b & MouseButtons.XButton1) != 0) buttons[3] = 128;
                if ((b & MouseButtons.XButton2) != 0) buttons[4] = 128;
                var s = new MouseState(p.X - lastCursor.X, p.Y - lastCursor.Y, wheel - lastWheel, buttons);
                lastCursor = p;
                lastWheel = wheel;
                return s;
            }
        }

        public void Dispose() { acquired = false; }

        /// <summary>Watches the message loop for keys going down and up, and for the wheel.</summary>
        sealed class MessageWatcher : IMessageFilter
        {
            internal static readonly HashSet<Keys> Down = new HashSet<Keys>();
            internal static int Wheel;
            static bool installed;

            internal static void Install()
            {
                if (installed) return;
                installed = true;
                Application.AddMessageFilter(new MessageWatcher());
            }

            public bool PreFilterMessage(ref Message m)
            {
                const int WM_KEYDOWN = 0x100, WM_KEYUP = 0x101, WM_SYSKEYDOWN = 0x104, WM_SYSKEYUP = 0x105, WM_MOUSEWHEEL = 0x20A;
                switch (m.Msg)
                {
                    case WM_KEYDOWN:
                    case WM_SYSKEYDOWN:
                        Down.Add((Keys)(m.WParam.ToInt64() & 0xFFFF));
                        break;
                    case WM_KEYUP:
                    case WM_SYSKEYUP:
                        Down.Remove((Keys)(m.WParam.ToInt64() & 0xFFFF));
                        break;
                    case WM_MOUSEWHEEL:
                        Wheel += (short)((m.WParam.ToInt64() >> 16) & 0xFFFF);
                        break;
                }
                return false;
            }
        }
    }
}
