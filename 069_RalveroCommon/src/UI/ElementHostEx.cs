/*
 * Hosts WPF content in a WinForms control and, once its handle exists, gives the hosted root
 * visual a fixed UI Automation name.
 */
using System;
using System.Windows.Forms.Integration;
using System.Windows;
using Ralvero.Common.Data;
using System.Windows.Automation;

namespace Ralvero.Common.UI
{
    public class ElementHostEx : ElementHost
    {
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            Skin.ExceptionIgnore(() =>
            {
                AutomationProperties.SetName(((System.Windows.Interop.HwndSource)PresentationSource.FromVisual(Child)).RootVisual, "__ElementHost");
            });
        }
    }
}
