/*
 * Holds times keyed by PipeProcessInfoKey and gives an IProcessKey through GetKey.
 */
using System.Collections.Generic;

namespace GalleVio.KaizenApps.Graph2Bs
{
    public interface IProcessTimes
    {
        Dictionary<PipeProcessInfoKey, double> ProcessTimes { get; set; }
        IProcessKey GetKey();
    }
}
