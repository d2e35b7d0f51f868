using System.Collections.Generic;

namespace EvlaTix.KMV
{
    /// <summary>What the cutting result overlay draws for each run of a process</summary>
    public enum CutResultOverlayDataType
    {
        /// <summary>The cut result (load) graph of each run</summary>
        CutResult,
        /// <summary>The high-resolution sampling values of each run</summary>
        HighResolutionSampling,
        /// <summary>The high-resolution sampling values of the runs of one process</summary>
        Process,
        /// <summary>The data table of the runs (no process to select)</summary>
        DataTable,
    }

    public static class CutResultOverlayDataTypeMixIn
    {
        public static IEnumerable<CutResultOverlayDataType> GetAll()
            => (CutResultOverlayDataType[])System.Enum.GetValues(typeof(CutResultOverlayDataType));

        /// <summary>Whether the type reads high-resolution sampling data (it needs a sampling condition)</summary>
        public static bool IsHighSampling(this CutResultOverlayDataType type)
            => type == CutResultOverlayDataType.HighResolutionSampling || type == CutResultOverlayDataType.Process;

        public static string Name(this CutResultOverlayDataType type)
        {
            switch (type)
            {
                case CutResultOverlayDataType.CutResult: return "Cut result";
                case CutResultOverlayDataType.HighResolutionSampling: return "High-resolution sampling";
                case CutResultOverlayDataType.Process: return "High-resolution sampling per process";
                default: return "Data table";
            }
        }
    }
}
