using Ralvero.Common.Data;

namespace GalleVio.MachineInfos
{
    /// <summary>
    /// None is 0 with an empty name; S to C run 1 to 4.
    /// </summary>
    public enum MachineImportance
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", "S")]
        S = 1,

        [KeyValue("Name", "A")]
        A = 2,

        [KeyValue("Name", "B")]
        B = 3,

        [KeyValue("Name", "C")]
        C = 4,

        /// <summary>The no-logger sheet's name for an ordinary machine, one with no rank</summary>
        [KeyValue("Name", "")]
        Usually = None,
    }
}
