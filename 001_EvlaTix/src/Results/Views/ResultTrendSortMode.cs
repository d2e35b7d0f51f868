using Ralvero.Common.Data;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>The order of the detail page's trends (its names in the DetailResultPage section)</summary>
    internal enum ResultTrendSortMode
    {
        [KeyValue("Name", 3)]
        Default,
        [KeyValue("Name", 4)]
        AbnormalValueAsc,
        [KeyValue("Name", 5)]
        AbnormalValueDesc,
    }
}
