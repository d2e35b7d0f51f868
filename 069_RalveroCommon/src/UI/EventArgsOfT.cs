using System;

namespace Ralvero.Common
{
    /// <summary>Event data carrying one value (the way a tab moved, the window part clicked, …)</summary>
    public class EventArgs<T> : EventArgs
    {
        public EventArgs(T value)
        {
            Value = value;
        }

        public T Value { get; }
    }
}
