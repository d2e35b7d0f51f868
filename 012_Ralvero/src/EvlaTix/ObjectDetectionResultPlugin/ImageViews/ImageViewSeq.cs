using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ObjectDetections;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.ObjectDetectionResultPlugin.ImageViews
{
    /// <summary>The picture the camera took (Raw) or the same with the detection's result drawn on it (Result)</summary>
    internal enum ImageType
    {
        [KeyValue("Name", 2)]
        Raw,
        [KeyValue("Name", 3)]
        Result,
    }

    internal static class ImageTypeMixIn
    {
        public static string Name(this ImageType value) => Info[value].GetName();

        static EnumInfo<ImageType> Info { get; } = new EnumInfo<ImageType>(ViewerPlugin.ResStr, nameof(ImageViewSeq));
    }

    /// <summary>The pictures of a detection span (read through the viewer's file cache) and the one shown</summary>
    internal class ImageViewSeq : IDisposable
    {
        public MachineInfo Mc { get; }
        public ObjectDetectionStatus ObjectStatus { get; }
        public ObjectDetectionConfig ObjectConfig { get; }
        public ImageType ImageType { get; set; } = ImageType.Result;
        public Dictionary<ImageType, Bitmap> Images { get; } = new Dictionary<ImageType, Bitmap>();

        public ImageViewSeq(MachineInfo mc, ObjectDetectionStatus objectStatus, ObjectDetectionConfig objectConfig)
        {
            Mc = mc;
            ObjectStatus = objectStatus;
            ObjectConfig = objectConfig;
        }

        string ServerPath(ImageType type) => type == ImageType.Raw
            ? RemoteFiles.ObjectDetectionRawImage(Mc.McId, ObjectStatus.BeginDate)
            : RemoteFiles.ObjectDetectionResultImage(Mc.McId, ObjectStatus.BeginDate);

        /// <summary>Reads the span's pictures and opens them; stops with a message when the server has neither</summary>
        public void Show()
        {
            Skin.Progress(ResStr(1), () =>
            {
                var paths = EnumMixIn.GetAll<ImageType>().ToDictionary(x => x, ServerPath);
                App.Cache.RefreshFiles(paths.Values.ToList()).IfFalseThenException();
                foreach (var kv in paths)
                {
                    var file = App.Cache.GetLocalPath(kv.Value);
                    if (File.Exists(file)) Images[kv.Key] = new Bitmap(new MemoryStream(File.ReadAllBytes(file)));
                }
            });
            if (Images.Count == 0) throw new Exception(ResStr(4).FormatStr(ObjectStatus.BeginDate.ToYYYYMMDD_HHMMSS()));
            if (Images.ContainsKey(ImageType).Not()) ImageType = Images.Keys.First();
            Program.Viewer.AddChildForm(new ImageViewForm(this));
        }

        /// <summary>Writes the picture shown to a file the user picks</summary>
        public void WriteFile()
        {
            var name = Path.GetFileName(ServerPath(ImageType).Replace('\\', '/'));
            var file = Program.Viewer.DocPath.ToDir().GetFile(name).SelectWriteFileAndOpen(Program.Viewer.MainForm, "jpg");
            if (file == null) return;
            Images[ImageType].Save(file.FullName, System.Drawing.Imaging.ImageFormat.Jpeg);
        }

        public void Dispose()
        {
            foreach (var image in Images.Values) image.Dispose();
            Images.Clear();
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ImageViewSeq), no);
    }
}
