using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.McImages
{
    /// <summary>
    /// The pictures of the machines a screen shows, fetched once (the machine's own photo, else its type's picture) and
    /// disposed with the screen.
    /// </summary>
    public class McImgSeq
    {
        /// <summary>KEY: McId</summary>
        public Dictionary<string, Bitmap> McImgs { get; private set; } = new Dictionary<string, Bitmap>();

        /// <summary>The machines whose pictures were fetched (by any screen), KEY: McId</summary>
        static readonly Dictionary<string, MachineInfo> mcInfos = new Dictionary<string, MachineInfo>();

        Bitmap Fetch(MachineInfo mc)
        {
            mcInfos[mc.McId] = mc;
            return new McImage().GetImage(mc.McId, false) ?? mc.MajorType.Image();
        }

        /// <summary>Disposes the pictures held and fetches the machines' ones</summary>
        public void GetMcImgs(List<MachineInfo> mcs, bool withLog)
        {
            DisposeMcImgs();
            GetMcImgsWithNoDisposing(mcs, withLog);
        }

        /// <summary>Fetches the machines' pictures beside those held</summary>
        public void GetMcImgsWithNoDisposing(List<MachineInfo> mcs, bool withLog)
        {
            foreach (var mc in mcs.Where(x => McImgs.ContainsKey(x.McId).Not()))
            {
                McImgs[mc.McId] = Fetch(mc);
            }
        }

        /// <summary>Takes the given pictures in place of those held (which are disposed unless given again)</summary>
        public void SetMcImgs(Dictionary<string, Bitmap> mcImgs)
        {
            foreach (var img in McImgs.Values.Where(x => mcImgs.Values.Contains(x).Not()))
            {
                img?.Dispose();
            }
            McImgs = new Dictionary<string, Bitmap>(mcImgs);
        }

        public void DisposeMcImgs()
        {
            foreach (var img in McImgs.Values)
            {
                img?.Dispose();
            }
            McImgs = new Dictionary<string, Bitmap>();
        }

        /// <summary>Fetches the machine's picture again</summary>
        public void ReloadMcImg(string mcId)
        {
            if (mcInfos.ContainsKey(mcId).Not()) { return; }
            McImgs.ValueOrDefault(mcId)?.Dispose();
            McImgs[mcId] = Fetch(mcInfos[mcId]);
        }

        /// <summary>
        /// Shows the machine's picture. No server operation stores a machine's own photo (see McImage), so there is
        /// nothing to change it to: the answer is always false (nothing changed).
        /// </summary>
        public static bool ShowAndEdit(MachineInfo mc, IWin32Window owner)
        {
            if (mc == null) { return false; }
            using (var img = new McImage().GetImage(mc.McId, false) ?? mc.MajorType.Image())
            using (var form = new Forms.KmDialogBase { Text = mc.Name, Width = 480, Height = 420 })
            {
                form.Controls.Add(new PictureBox { Dock = DockStyle.Fill, Image = img, SizeMode = PictureBoxSizeMode.Zoom });
                form.ShowDialog(owner);
            }
            return false;
        }

        /// <summary>The machine's picture held (null when none)</summary>
        public Bitmap GetDisplayImg(string mcId) => McImgs.ValueOrDefault(mcId);

        /// <summary>The machine's picture, fetched when not held yet</summary>
        public Bitmap GetOrFetchDisplayImg(MachineInfo mc, bool withLog)
        {
            if (McImgs.ContainsKey(mc.McId).Not())
            {
                McImgs[mc.McId] = Fetch(mc);
            }
            return McImgs[mc.McId];
        }
    }
}
