/*
 * Holds the MDI child form passed at construction; code outside this class cannot reassign the
 * property.
 */
using System;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    public class MdiTabExternalWindowEventArgs : EventArgs
    {
        public Form MdiChild { get; private set; }

        public MdiTabExternalWindowEventArgs(Form mdiChild)
        {
            MdiChild = mdiChild;
        }
    }
}
