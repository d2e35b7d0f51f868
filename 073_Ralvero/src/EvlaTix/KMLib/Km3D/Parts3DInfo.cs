using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using GalleVio;

namespace EvlaTix.KMLib.Km3D
{
    /// <summary>The parts' 3D data files: the kinds kept (STEP, a zip holding an OBJ, a work file) and their preview sources</summary>
    public static class Parts3DInfo
    {
        public static List<string> StepExts => new List<string> { ".STEP", ".STP" };
        /// <summary>The work file (a USDZ model, shown on the machine): kept, neither previewed nor downloaded</summary>
        public static string WorkExt => ".USDZ";
        /// <summary>A zip holding an OBJ with its material and textures</summary>
        public static string ZipExt => ".ZIP";

        static bool HasExt(string fileName, string ext) => Path.GetExtension(fileName ?? "").Equals(ext, StringComparison.OrdinalIgnoreCase);
        public static bool IsStepFile(string fileName) => StepExts.Any(x => HasExt(fileName, x));
        public static bool IsWorkFile(string fileName) => HasExt(fileName, WorkExt);
        public static bool IsZipFile(string fileName) => HasExt(fileName, ZipExt);

        /// <summary>Whether the viewer can download the file (a file name is given, and it is no work file)</summary>
        public static bool CanDownload(string filePath) => !string.IsNullOrEmpty(Path.GetFileName(filePath ?? "")) && !IsWorkFile(filePath);

        /// <summary>The kind of a file by its extension</summary>
        public static FileType ToFileType(string fileName) => IsStepFile(fileName) ? FileType.STEP : IsZipFile(fileName) ? FileType.Zip : FileType.NONE;

        /// <summary>A file read from the server, written to tempPath first, as a preview source</summary>
        public static Parts3DEntitySource FileToEntitySource(ServerFileReadData2 file, string tempPath)
        {
            File.WriteAllBytes(tempPath, file.Values ?? new byte[0]);
            return FileToEntitySource(tempPath);
        }

        /// <summary>A local file as a preview source: a STEP file's bytes, or a zip's OBJ with its material (.mtl) and images</summary>
        public static Parts3DEntitySource FileToEntitySource(string file)
        {
            var source = new Parts3DEntitySource { FileType = ToFileType(file) };
            if (source.FileType != FileType.Zip)
            {
                source.ObjStream = new MemoryStream(File.ReadAllBytes(file));
                return source;
            }
            using (var zip = ZipFile.OpenRead(file))
            {
                foreach (var entry in zip.Entries.Where(x => x.Name != ""))
                {
                    var ms = new MemoryStream();
                    using (var s = entry.Open()) s.CopyTo(ms);
                    ms.Position = 0;
                    var ext = Path.GetExtension(entry.Name).ToUpper();
                    if (ext == ".OBJ" && source.ObjStream == null) source.ObjStream = ms;
                    else if (ext == ".MTL" && source.MaterialStream == null) source.MaterialStream = ms;
                    else source.TextureStreams[entry.FullName] = ms;
                }
            }
            source.ObjStream ??= new MemoryStream();
            return source;
        }
    }

    /// <summary>A model file read for the preview: the model's stream (STEP, or a zip's OBJ) with the OBJ's material and textures</summary>
    public sealed class Parts3DEntitySource : IDisposable
    {
        public FileType FileType { get; set; }
        public Stream ObjStream { get; set; }
        public Stream MaterialStream { get; set; }
        public Dictionary<string, Stream> TextureStreams { get; } = new Dictionary<string, Stream>();

        public void Dispose()
        {
            ObjStream?.Dispose();
            MaterialStream?.Dispose();
            foreach (var s in TextureStreams.Values) s.Dispose();
        }
    }
}
