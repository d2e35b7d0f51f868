/*
 * Provides the wizard step where the user types an edge device ID. It shows a localized prompt and
 * forces typed letters to upper case. The caller reads or sets the entry through DeviceIdText.
 * Draw and OnDeviceChanged do nothing, and the Next button is never disabled by this step.
 */
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio;
using System;
using System.Windows.Forms;

namespace EvlaTix.LoggerConfigManagePlugin.Controls
{
    public partial class DeviceIdInputCtrl : UserControl, IInitializeCtrl
    {
        //-----------------------------------------------------------------------------

        public DeviceIdInputCtrl()
        {
            InitializeComponent();
            // Replaces the designer's placeholder prompt with resource string 1 from the
            // "DeviceIdInputCtrl" section.
            labelEx1.Text = ResStr(1);
        }

        //-----------------------------------------------------------------------------

        public InitializeStateType CtrlStateType
        {
            get
            {
                return InitializeStateType.InputDeviceId;
            }
        }

        /// <summary>
        /// The empty handler keeps the event non-null, so raising it needs no null check.
        /// </summary>
        public event EventHandler NextCtrlRequest = delegate { };

        //---------------------------------------------------------------

        public void Draw()
        {
        }

        /// <summary>
        /// Always false, so this step never blocks the Next button.
        /// </summary>
        public bool DisabledNextButton { get { return false; } }

        //---------------------------------------------------------------
        public string DeviceIdText
        {
            get
            {
                // Returns the box's raw text, with no trimming or validation here.
                return txtDeviceId.Text;
            }
            set
            {
                txtDeviceId.Text = value;
            }
        }

        //-----------------------------------------------------------------------------

        public void OnDeviceChanged()
        {
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("DeviceIdInputCtrl", no);
        }

        //-----------------------------------------------------------------------------

        private void txtDeviceId_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Rewriting KeyChar changes the character before the box inserts it, so typing 'a'
            // enters 'A'. Only typed keys pass through this handler.
            e.KeyChar = char.ToUpper(e.KeyChar);
        }
    }
}
