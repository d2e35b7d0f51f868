using System.Windows.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// A page of a wizard shown in a NavigationFrame. The host reads CanUsePrevButton /
    /// CanUseNextButton for its buttons, calls GoForward on Next and CheckGoBack before going
    /// back; Draw redraws the page (DrawInner). The page's controls go into pnlMain.
    /// </summary>
    public class KmNavigationPage : UserControl
    {
        protected Panel pnlMain;

        public KmNavigationPage()
        {
            pnlMain = new Panel { Dock = DockStyle.Fill, Name = "pnlMain" };
            Controls.Add(pnlMain);
        }

        /// <summary>Whether the host's Back button may be used on this page</summary>
        public virtual bool CanUsePrevButton => true;

        /// <summary>Whether the host's Next button may be used on this page</summary>
        public virtual bool CanUseNextButton => true;

        /// <summary>Whether the page takes the host's whole area (no sub-step header)</summary>
        public virtual bool IsLargeArea => false;

        /// <summary>The frame that shows this page (null while it is not shown in one)</summary>
        public NavigationFrame NavigationFrame
        {
            get
            {
                for (var parent = Parent; parent != null; parent = parent.Parent)
                    if (parent is NavigationFrame frame) return frame;
                return null;
            }
        }

        /// <summary>Moves on to the next page (each page says which)</summary>
        public virtual void GoForward()
        {
        }

        /// <summary>Whether the page may be left backwards (e.g. after asking the user)</summary>
        public virtual bool CheckGoBack() => true;

        /// <summary>Goes back to the previous page when CheckGoBack allows it</summary>
        public bool GoBack() => CheckGoBack() && (NavigationFrame?.GoBack() ?? false);

        /// <summary>Redraws the page from its data</summary>
        public void Draw()
        {
            if (IsDisposed) return;
            DrawInner();
        }

        protected virtual void DrawInner()
        {
        }
    }
}
