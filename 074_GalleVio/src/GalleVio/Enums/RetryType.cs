/*
 * Retry kinds; each E member's Code entry is $Retry followed by the digits of its name, so E662
 * maps to $Retry662.
 */
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    public enum RetryType
    {
        [KeyValue("Code", "")]
        None = 0,

        [KeyValue("Code", "$Retry662")]
        E662 = 1,

        [KeyValue("Code", "$Retry663")]
        E663 = 2,

        [KeyValue("Code", "$Retry666")]
        E666 = 3,
    }
}
