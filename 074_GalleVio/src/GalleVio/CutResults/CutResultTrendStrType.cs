/*
 * Four string kinds used in a cut-result trend, with an extension method that turns a kind into
 * its display name.
 */
namespace GalleVio.CutResults
{
    public enum CutResultTrendStrType
    {
        [Ralvero.Common.Data.KeyValue("Name", 1)]
        LabelComment = 0,

        [Ralvero.Common.Data.KeyValue("Name", 2)]
        CurrentJobName = 1,

        [Ralvero.Common.Data.KeyValue("Name", 3)]
        G95OrG94 = 2,

        [Ralvero.Common.Data.KeyValue("Name", 4)]
        G96OrG97 = 3,
    }

    public static class CutResultTrendStrTypeMixIn
    {
        /// <summary>The kind's column title (the "CutResultTrendStrType" section of the string table)</summary>
        public static string Name(this CutResultTrendStrType type) => Info[type].GetName();

        /// <summary>
        /// Built once, when the class is first used, from PipeApp.ResStr and the section named
        /// after the enum; Name looks the kind up here and returns its GetName text.
        /// </summary>
        static Ralvero.Common.Data.EnumInfo<CutResultTrendStrType> Info { get; } = new Ralvero.Common.Data.EnumInfo<CutResultTrendStrType>(PipeApp.ResStr, nameof(CutResultTrendStrType));
    }
}
