using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// A machine's own photo. No server operation or file in the tree names where the photos are kept, so there is
    /// none yet: GetImage answers null and the callers show the machine type's picture instead.
    /// </summary>
    public class McImage
    {
        public Bitmap GetImage(string mcId, bool useReadCache) => null;

        /// <summary>Each machine's photo (null where it has none)</summary>
        public List<(string mcId, Bitmap image)> GetImages(IEnumerable<string> mcIds) => mcIds.Select(x => (x, GetImage(x, true))).ToList();
    }
}
