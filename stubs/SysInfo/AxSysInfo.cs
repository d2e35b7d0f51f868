// Stand-in for the SysInfo ActiveX control (AxSysInfoLib.AxSysInfo). The program only places it on its
// forms and reads nothing from it, so it is an invisible control that keeps the designer's settings.
using System.ComponentModel;
using System.Windows.Forms;

namespace AxSysInfoLib
{
    public class AxSysInfo : Control, ISupportInitialize
    {
        public AxSysInfo() { Visible = false; }

        /// <summary>The ActiveX property bag of the designer; nothing in it is read.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
