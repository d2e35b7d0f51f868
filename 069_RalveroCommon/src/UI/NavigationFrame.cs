using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// Shows one page (a control) at a time, filling the frame. Navigate shows a new page and keeps the
    /// one it replaces on the back stack; GoBack closes the current page and shows the previous one;
    /// ClearBack forgets the pages behind. Navigating (cancelable) comes before a page is shown,
    /// Navigated after.
    /// </summary>
    public class NavigationFrame : UserControl
    {
        private readonly Stack<Control> _backPages = new Stack<Control>();

        public class NavigatingEventArgs : CancelEventArgs
        {
            public NavigatingEventArgs(Control page)
            {
                Page = page;
            }

            /// <summary>The page about to be shown</summary>
            public Control Page { get; }
        }

        public event EventHandler<NavigatingEventArgs> Navigating = (s, e) => { };
        public event EventHandler Navigated = (s, e) => { };

        [Browsable(false)]
        public Control CurrentPage { get; private set; }

        [Browsable(false)]
        public bool CanGoBack => _backPages.Count > 0;

        /// <summary>The pages behind the current one, the nearest first</summary>
        [Browsable(false)]
        public IEnumerable<Control> BackPages => _backPages;

        /// <summary>Shows the page; the current one goes on the back stack. False when a Navigating handler cancelled</summary>
        public bool Navigate(Control page)
        {
            if (page == null) throw new ArgumentNullException(nameof(page));
            // The page is in the frame (hidden) while it is told of the navigation, so that it reaches its frame
            var added = !Controls.Contains(page);
            if (added)
            {
                page.Visible = false;
                Controls.Add(page);
            }
            var args = new NavigatingEventArgs(page);
            Navigating(this, args);
            if (args.Cancel)
            {
                if (added) Controls.Remove(page);
                return false;
            }
            if (CurrentPage != null)
            {
                CurrentPage.Visible = false;
                _backPages.Push(CurrentPage);
            }
            Show(page);
            return true;
        }

        /// <summary>Closes the current page and shows the previous one; false when there is none or a Navigating handler cancelled</summary>
        public bool GoBack()
        {
            if (!CanGoBack) return false;
            var page = _backPages.Peek();
            var args = new NavigatingEventArgs(page);
            Navigating(this, args);
            if (args.Cancel) return false;
            _backPages.Pop();
            var closing = CurrentPage;
            if (closing != null)
            {
                Controls.Remove(closing);
                closing.Dispose();
            }
            Show(page);
            return true;
        }

        /// <summary>Closes the pages behind the current one</summary>
        public void ClearBack()
        {
            while (_backPages.Count > 0)
            {
                var page = _backPages.Pop();
                Controls.Remove(page);
                page.Dispose();
            }
        }

        private void Show(Control page)
        {
            CurrentPage = page;
            page.Dock = DockStyle.Fill;
            if (!Controls.Contains(page)) Controls.Add(page);
            page.Visible = true;
            page.BringToFront();
            Navigated(this, EventArgs.Empty);
        }
    }
}
