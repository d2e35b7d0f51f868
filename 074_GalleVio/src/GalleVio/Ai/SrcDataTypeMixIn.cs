/*
 * Adds extension methods on SrcDataType: display names from resource strings, plus tests on the
 * type that callers use to pick how a learning source is handled. The high sampling tests are
 * combined with Process to make up the set of cut-result sources.
 */
using Ralvero.Common;
using Ralvero.Common.Data;

namespace GalleVio.Ai
{
    public static class SrcDataTypeMixIn
    {
        /// <summary>
        /// Built once per process and shared by every call. Names come from the "SrcDataType"
        /// section of PipeApp.ResStr.
        /// </summary>
        private static EnumInfo<SrcDataType> Info { get; } = new EnumInfo<SrcDataType>(
            resString: PipeApp.ResStr,
            resStringSection: "SrcDataType"
        );

        public static System.Collections.Generic.List<SrcDataType> GetAll()
        {
            return Info.GetAll();
        }

        /// <summary>
        /// A null lang falls back to the current ResString.Language.
        /// </summary>
        public static string Name(this SrcDataType type, string lang = null)
        {
            return Info[type].GetName(lang ?? ResString.Language);
        }

        public static bool IsProcess(this SrcDataType type) => type == SrcDataType.Process;

        public static bool IsCsv(this SrcDataType type) => type == SrcDataType.Csv;

        public static bool IsHighSampling(this SrcDataType type) => type == SrcDataType.HighSampling;

        public static bool IsHighSamplingCsv(this SrcDataType type) => type == SrcDataType.HighSamplingCsv;

        public static bool IsHighSamplingGroup(this SrcDataType type) => type.IsHighSampling() || type.IsHighSamplingCsv();

        /// <summary>
        /// Csv is the one tested type left out here: a cut result is Process or either of the two
        /// high sampling types.
        /// </summary>
        public static bool IsCutResult(this SrcDataType type) => type.EqualsAny(
            SrcDataType.Process,
            SrcDataType.HighSampling,
            SrcDataType.HighSamplingCsv
        );
    }
}
