/*
 * Holds one editable state of the catalog tool being added: the target machine, its path, whether
 * the tool is common, the tool key and a copy of the tool. Init resets every field except the path
 * list, which goes back to path 0 only when no machine is given, so a list loaded earlier is
 * otherwise kept.
 */
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using System.Collections.Generic;

namespace EvlaTix.CuttingToolCatalogPlugin;

internal class ToolData
{
    public MachineInfo? McInfo { get; set; }
    public string McId => McInfo?.McId ?? "";
    public int PathNo { get; set; }
    public bool IsCommonTool { get; set; }
    public List<int> McPathList { get; set; } = [0]; // 0; general tool

    public ToolsKey ToolKey { get; set; } = ToolsKey.CreateCommonKey();
    public Tool Tool { get; } = new();
    public ToolData()
    {
        Tool.Clear();
    }

    public void Init(Tool tool, MachineInfo? mcInfo)
    {
        Tool.CopyFrom(tool);
        // 工具データの遷移
        Tool.ProcessType = ProcessType.Unknown;
        Tool.ToolHeadType = ToolHeadType.Undefined;
        McInfo = mcInfo;
        if (McInfo == null)
        {
            McPathList = [0];
        }
        PathNo = 0;
        IsCommonTool = true;
        ToolKey = ToolsKey.CreateCommonKey();
    }
}
