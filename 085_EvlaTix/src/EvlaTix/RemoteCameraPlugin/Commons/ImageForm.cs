using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.RemoteCameraPlugin
{
    /// <summary>Shows one photo, zoomed to the window, with the frames drawn on it</summary>
    internal class ImageForm : Ralvero.Common.UI.FormEx
    {
        private readonly Ralvero.Common.UI.ImageView picture = new Ralvero.Common.UI.ImageView { Dock = DockStyle.Fill };

        public ImageForm()
        {
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(800, 600);
            Controls.Add(picture);
        }

        public Image Image
        {
            get => picture.Image;
            set => picture.Image = value;
        }

        public Ralvero.Common.UI.MovableFrames MovableFrames => picture.MovableFrames;
    }
}
