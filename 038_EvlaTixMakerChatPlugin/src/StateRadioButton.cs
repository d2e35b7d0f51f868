using System.ComponentModel;
using System.Windows.Forms;
using Ralvero.Common.Data;
using GalleVio.Chats;

namespace EvlaTix.MakerChatPlugin
{
    /// <summary>
    /// A button of the message editor that picks the thread's next state: it shows the state's name in its colour,
    /// and a state the user may not change to cannot be picked.
    /// </summary>
    public class StateRadioButton : RadioButton
    {
        ChatThreadState _state;

        public StateRadioButton()
        {
            Appearance = Appearance.Button;
            TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            FlatStyle = FlatStyle.Flat;
        }

        public ChatThreadState State
        {
            get => _state;
            set
            {
                _state = value;
                Text = value.Name();
                BackColor = value.Color();
                ForeColor = BackColor.BackToFore();
            }
        }

        /// <summary>False: the state cannot be picked (the button is disabled)</summary>
        [DefaultValue(true)]
        public bool CanCheck
        {
            get => Enabled;
            set => Enabled = value;
        }
    }
}
