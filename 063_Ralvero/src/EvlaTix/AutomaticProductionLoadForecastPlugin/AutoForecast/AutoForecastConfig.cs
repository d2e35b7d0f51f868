/*
 * Stores the selected machine IDs and round-trips them through one INI key as a comma-separated
 * string, split on read and joined on write.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

#nullable enable

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast;

public class AutoForecastConfig : ConfigBase
{
    public List<string> SelectedMcIdList { get; set; } = new();

    protected override bool ReadInner(IniBase ini)
    {
        // Empty entries are dropped, so "a,,b" reads as two IDs, and a missing or empty value
        // gives an empty list.
        List<string> GetStringList(string iniKey, string iniDefaultValue) =>
            (ini.GetValue(iniKey, iniDefaultValue) ?? "").Split(new[] { ',' }, System.StringSplitOptions.RemoveEmptyEntries).ToList();

        SelectedMcIdList = GetStringList("SelectedMcIdList", "");
        return true;
    }

    protected override bool WriteInner(IniBase ini, bool all)
    {
        ini.SetValue("SelectedMcIdList", SelectedMcIdList.JoinStr(","));
        return true;
    }
}
