using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.KMLib.Km3D;
using EvlaTix.KMLib.Plugin;

namespace EvlaTix.KMLib.CutResults.CutPaths
{
    /// <summary>The work's 3D model for the views of a process's paths (the 3D alarm history)</summary>
    public static class CutPathWork3D
    {
        /// <summary>
        /// The part's model the server's parts 3D database keeps with one of the data attributes (nos): its first file the
        /// preview reads (STEP, or a zip with an OBJ), read as a preview source; null when the part has none.
        /// </summary>
        public static Parts3DEntitySource GetPathWork3dModel(string partsNo, List<int> nos)
        {
            if (string.IsNullOrEmpty(partsNo)) return null;
            var data = PluginHost.Service.Get3DPartsDataListWithAttribute(new List<string> { partsNo }, nos)
                .FirstOrDefault(x => Parts3DInfo.ToFileType(x.FilePath) != FileType.NONE);
            if (data == null) return null;
            var file = PluginHost.Service.Download3DDataFiles(partsNo, new List<string> { data.FilePath }).FirstOrDefault();
            if (file?.Info?.Exists != true) return null;
            return Parts3DInfo.FileToEntitySource(file, Path.Combine(Path.GetTempPath(), Path.GetFileName(data.FilePath)));
        }
    }
}
