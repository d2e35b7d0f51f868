/*
 * Read-only search input: a machine id, a Start to End range and a filter kind.
 */
using System;

namespace GalleVio.KaizenApps
{
    public interface IKaizenAppSearchArgs
    {
        string McId { get; }
        DateTime Start { get; }
        DateTime End { get; }
        ToolTimeFilterType FilterType { get; }
    }
}
