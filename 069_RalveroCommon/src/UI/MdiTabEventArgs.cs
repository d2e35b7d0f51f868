/*
 * Carries the MDI child form that a tab event concerns, fixed when constructed.
 */
using System;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    public class MdiTabEventArgs : EventArgs
    {
        public Form MdiChild { get; private set; }

        public MdiTabEventArgs(Form mdiChild)
        {
            MdiChild = mdiChild;
        }
    }
}
