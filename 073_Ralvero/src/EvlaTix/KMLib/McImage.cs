using System.Drawing;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// A machine's own photo. No server operation or file in the tree names where the photos are kept, so there is
    /// none yet: GetImage answers null and the callers show the machine type's picture instead.
    /// </summary>
    public class McImage
    {
        public Bitmap GetImage(string mcId, bool useReadCache) => null;
    }
}
