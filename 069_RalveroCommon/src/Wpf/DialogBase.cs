/*
 * Presets a WindowEx as a fixed dialog: no control, maximize or minimize boxes, a single border,
 * no resizing, no taskbar entry, and placement centered on its owner window.
 */
using System.ComponentModel;
using System.Windows;
using Ralvero.Common.Data;

namespace Ralvero.Common.Wpf
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class DialogBase : WindowEx
    {
        public DialogBase()
        {
            this.ControlBoxVisible = false;
            this.MaximizeBoxVisible = false;
            this.MinimizeBoxVisible = false;
            this.WindowStyle = WindowStyle.SingleBorderWindow;
            this.ResizeMode = System.Windows.ResizeMode.NoResize;
            this.ShowInTaskbar = false;
            this.WindowStartupLocation = WindowStartupLocation.CenterOwner;
        }
    }
}
