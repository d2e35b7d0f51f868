/*
 * Wraps an opaque inner object, which MapMarker.SetIcon passes to page script.
 */
namespace Ralvero.Common.UI
{
    public class MapIcon
    {
        internal MapIcon(object innerObject)
        {
            InnerObject = innerObject;
        }

        internal object InnerObject { get; }
    }
}
