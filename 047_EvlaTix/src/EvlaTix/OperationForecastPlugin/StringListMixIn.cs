using System.Collections.Generic;

namespace EvlaTix.OperationForecastPlugin
{
    static class StringListMixIn
    {
        /// <summary>Adds a value as its text (a number or flag as a cell of the model's CSV or a line of its tooltip)</summary>
        public static void Add(this List<string> list, object value) => list.Add(value?.ToString() ?? "");
    }
}
