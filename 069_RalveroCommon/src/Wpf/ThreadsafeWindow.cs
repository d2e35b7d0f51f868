/*
 * Lets code on any thread read a WPF Window's state: each property except Type and Dispatcher
 * marshals its read to the window's dispatcher through InvokeAndCast and blocks until the value
 * comes back. GetNameAndValues hands the wrapped window to NameAndValuesGetHelper.
 */
using System;
using System.Collections.Concurrent;
using System.Windows;
using Ralvero.Common.UI;
using System.ComponentModel;

namespace Ralvero.Common.Wpf
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class ThreadsafeWindow : Data.INameAndValuesGetMethod
    {
        Window Window { get; }

        public ThreadsafeWindow(Window window)
        {
            this.Window = window;
        }

        /// <summary>
        /// DispatcherObject.Dispatcher may be read from any thread, so no marshalling is needed
        /// here.
        /// </summary>
        public System.Windows.Threading.Dispatcher Dispatcher
        {
            get
            {
                return Window.Dispatcher;
            }
        }

        public string Title
        {
            get
            {
                // Blocks the caller until the UI thread runs the read, so calling it while the UI
                // thread waits on the caller would never return.
                return Window.Dispatcher.InvokeAndCast(() => Window.Title);
            }
        }

        public bool IsActive
        {
            get
            {
                return Window.Dispatcher.InvokeAndCast(() => Window.IsActive);
            }
        }

        public bool IsLoaded
        {
            get
            {
                return Window.Dispatcher.InvokeAndCast(() => Window.IsLoaded);
            }
        }

        /// <summary>
        /// An object's runtime type is not tied to a thread, so GetType runs directly.
        /// </summary>
        public Type Type
        {
            get
            {
                return Window.GetType();
            }
        }
        public bool IsEnabled
        {
            get
            {
                return Window.Dispatcher.InvokeAndCast(() => Window.IsEnabled);
            }
        }

        public Visibility Visibility
        {
            get
            {
                return Window.Dispatcher.InvokeAndCast(() => Window.Visibility);
            }
        }

        /// <summary>
        /// Unlike the properties, this call is not routed through the dispatcher; the window is
        /// passed as is.
        /// </summary>
        public virtual Data.KeyValueList<string, string> GetNameAndValues()
        {
            return Data.NameAndValuesGetHelper.GetNameAndValues(Window);
        }
    }
}
