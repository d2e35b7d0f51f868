/*
 * Adds flags that track the form's lifecycle: loading while the Load handlers run, loaded after
 * them, shown after the Shown handlers, and closed after the FormClosed handlers. Each flag is set
 * in a finally block, so it still changes when a handler throws, and a TopMost form re-asserts
 * that state after load and after show.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// Class is extending Form tracking its loading, shown and closed state
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class FormEx : Form
    {
        public bool IsLoading { get; private set; }
        public bool IsLoaded { get; private set; }
        public bool IsShown { get; private set; }
        public bool IsClosed { get; private set; }

        public FormEx()
        {
            IsLoading = false;
            IsLoaded = false;
            IsClosed = false;
            IsShown = false;
        }

        protected override void OnLoad(EventArgs e)
        {
            try
            {
                IsLoading = true;
                base.OnLoad(e);
            }
            finally
            {
                IsLoading = false;
                IsLoaded = true;

                RefreshTopMost();
            }
        }

        protected override void OnFormClosed(FormClosedEventArgs e)
        {
            try
            {
                base.OnFormClosed(e);
            }
            finally
            {
                // Closing clears IsLoaded and IsShown. IsClosed is never set back to false, so it
                // stays true for the rest of the instance's life.
                IsLoaded = false;
                IsShown = false;
                IsClosed = true;
            }
        }

        protected override void OnShown(EventArgs e)
        {
            try
            {
                base.OnShown(e);
                this.RefreshTopMost();
                Skin.Async(RefreshTopMost);
            }
            finally
            {
                IsShown = true;
            }
        }

        private void RefreshTopMost()
        {
            this.InvokeIfRequired(() => 
            {
                // Only a form that is already TopMost is touched. It is cleared first because
                // assigning the same value again would not re-apply the setting.
                if (this.TopMost.Not()) { return; }
                this.TopMost = false;
                this.TopMost = true;
            });
        }
    }
}
