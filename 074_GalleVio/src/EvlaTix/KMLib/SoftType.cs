/*
 * Names the two programs, a logger and a viewer, each tagged with attributes that give its
 * executable file name, a key and a name.
 */
using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// Both members carry the same three keys, ExeName, Key and Name, so a lookup by any of these
    /// keys finds a value for either member.
    /// </summary>
    public enum SoftType
    {
        /// <summary>
        /// ロガーソフト
        /// </summary>
        [KeyValue("ExeName", "TALVOLIN Logger.exe")]
        [KeyValue("Key", "Logger")]
        [KeyValue("Name", "Logger")]
        Logger,

        /// <summary>
        /// ビューアーソフト
        /// </summary>
        [KeyValue("ExeName", "TALVOLIN Viewer.exe")]
        [KeyValue("Key", "Viewer")]
        [KeyValue("Name", "Viewer")]
        Viewer
    }
}
