/*
 * Results of a crane inspection item, from None (0) through Ok and Gray to Ng (3); each carries a
 * Mark and a Name entry, Ng's Mark being a literal ✕.
 */
namespace GalleVio.CraneInspections
{
    public enum CraneInspectionJudge
    {
        [Ralvero.Common.Data.KeyValue("Mark", 1)]
        [Ralvero.Common.Data.KeyValue("Name", "")]
        None = 0,

        [Ralvero.Common.Data.KeyValue("Mark", 2)]
        [Ralvero.Common.Data.KeyValue("Name", 3)]
        Ok = 1,

        [Ralvero.Common.Data.KeyValue("Mark", 4)]
        [Ralvero.Common.Data.KeyValue("Name", 5)]
        Gray = 2,

        [Ralvero.Common.Data.KeyValue("Mark", "✕")]
        [Ralvero.Common.Data.KeyValue("Name", 6)]
        Ng = 3,
    }
}
