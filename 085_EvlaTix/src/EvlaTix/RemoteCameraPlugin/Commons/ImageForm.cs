using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.RemoteCameraPlugin
{
    /// <summary>Shows one photo, zoomed to the window</summary>
    internal class ImageForm : Ralvero.Common.UI.FormEx
    {
        private readonly PictureBox picture = new PictureBox { Dock = DockStyle.Fill, SizeMode = PictureBoxSizeMode.Zoom };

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
    }
}
