/*
 * Holds one settable string, McType, which starts as an empty string rather than null.
 */
using Ralvero.Common.Data;
namespace EvlaTix.NcLib
{
    public class CheckTorqueCharaArgs
    {
        public string McType { get; set; } = "";
    }
}
