using Ralvero.Common.Data;

namespace GalleVio.ChipFragmentationPrgs
{
    /// <summary>The shown name of a feed unit (its "Name" key: mm/min, mm/rev)</summary>
    public static class FeedUnitTypeMixIn
    {
        public static string Name(this FeedUnitType type) => (string)KeyValueAttribute.GetDictionary(type)["Name"];
    }

    /// <summary>The shown name of a spindle command (its "Name" key: the number of its text in RotationType's section)</summary>
    public static class RotationTypeMixIn
    {
        public static string Name(this RotationType type) =>
            PipeApp.ResStr.Get(nameof(RotationType), (int)KeyValueAttribute.GetDictionary(type)["Name"]);
    }
}
