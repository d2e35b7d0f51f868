using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.McImages;

namespace EvlaTix.AndonPlugin
{
    /// <summary>
    /// A machine's picture, large. With no picture held (Image null) the machine's picture is fetched (its own photo,
    /// else its type's) and becomes Image, which the andon then keeps.
    /// </summary>
    internal class McImageViewForm : Form
    {
        public MachineInfo McInfo { get; set; } = new MachineInfo();
        public Bitmap Image { get; set; }
        private PictureBox picImage { get; } = new PictureBox { Name = "picImage", Dock = DockStyle.Fill, SizeMode = PictureBoxSizeMode.Zoom };

        public McImageViewForm()
        {
            ClientSize = new Size(640, 480);
            StartPosition = FormStartPosition.CenterParent;
            Controls.Add(picImage);
            Load += (s, e) =>
            {
                Text = ResStr(1) + " " + McInfo.Name;
                if (Image == null) Image = new McImgSeq().GetOrFetchDisplayImg(McInfo, false);
                picImage.Image = Image;
            };
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McImageViewForm), no);
    }
}
