using System;

namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
    /// <summary>The dashboard asks to show the next (or the previous) selected machine</summary>
    public class McChangeEventArgs : EventArgs
    {
        public bool ToNext { get; set; }
    }
}
