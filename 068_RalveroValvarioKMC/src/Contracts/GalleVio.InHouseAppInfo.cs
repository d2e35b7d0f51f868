// Members of the InHouseAppInfo data contract (GetInHouseAppInfos, UpdateInHouseAppInfos), written from their use
// in the in-house app editor (part 014): an app's names and summaries in both languages, its URL, its place in
// the list and its icon (kept as PNG text, so that copies and the server carry it).
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Resources;
using Ralvero.Common.Data;

namespace GalleVio
{
    public partial class InHouseAppInfo : ConfigBase
    {
        public string Id { get; set; } = "";
        public int DisplayOrder { get; set; }
        public string AppNameJp { get; set; } = "";
        public string AppNameEn { get; set; } = "";
        public string SummaryJp { get; set; } = "";
        public string SummaryEn { get; set; } = "";
        public string Url { get; set; } = "";
        /// <summary>The icon as base-64 PNG; "" for none</summary>
        public string ImageData { get; set; } = "";

        /// <summary>A new copy of the icon on every read (the caller disposes it); GalleVio's default icon when there is none</summary>
        public Image Image => ImageData == "" ? new Bitmap((Image)DefaultIcons.GetObject("InHouseAppDefaultIcon")) : new Bitmap(new MemoryStream(Convert.FromBase64String(ImageData)));

        static readonly ResourceManager DefaultIcons = new ResourceManager("GalleVio.Properties.Resources", typeof(PipeApp).Assembly);

        /// <summary>Keeps a 60x60 copy of the image (null removes the icon)</summary>
        public void SetImage(Image image)
        {
            if (image == null)
            {
                ImageData = "";
                return;
            }
            using (var icon = new Bitmap(image, 60, 60))
            using (var stream = new MemoryStream())
            {
                icon.Save(stream, ImageFormat.Png);
                ImageData = Convert.ToBase64String(stream.ToArray());
            }
        }

        private IniFlow<InHouseAppInfo> Flow
        {
            get
            {
                var flow = new IniFlow<InHouseAppInfo>(this);
                flow.Add(x => x.Id, "");
                flow.Add(x => x.DisplayOrder, 0);
                flow.Add(x => x.AppNameJp, "");
                flow.Add(x => x.AppNameEn, "");
                flow.Add(x => x.SummaryJp, "");
                flow.Add(x => x.SummaryEn, "");
                flow.Add(x => x.Url, "");
                flow.Add(x => x.ImageData, "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
