using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.ObjectAiLearnPlugin
{
    /// <summary>The upload page's choice: a folder of images, or of videos cut into PickupNum frames each</summary>
    internal class UploadConfig
    {
        public static Range<int> PickupNumRange { get; } = new Range<int>(1, 1000);

        public string FolderPath { get; set; } = "";
        public bool IsMovie { get; set; }
        public int PickupNum { get; set; } = 10;

        /// <summary>The folder's .mp4 files, or its JPEG and PNG images, by name (none when the folder does not exist)</summary>
        public List<FileInfo> GetTargetFiles()
        {
            var dir = new DirectoryInfo(FolderPath);
            if (!dir.Exists) return new List<FileInfo>();
            var exts = IsMovie ? new[] { ".mp4" } : new[] { ".jpg", ".jpeg", ".png" };
            return dir.GetFiles().Where(x => exts.Contains(x.Extension.ToLowerInvariant())).OrderBy(x => x.Name).ToList();
        }
    }
}
