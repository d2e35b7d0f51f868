/*
 * Adds a tool taken from the cutting-tool catalog to a machine's tool data and sends the result to
 * the machine. ShowForm loads the chosen tool into two ToolData copies, an untouched one and one
 * the ToolAddForm edits, and opens the dialog. The form can call SelectMc, CheckValidTool and
 * CheckExistsEditedInfo, and AddToolToServer. That method holds the machine's tool-management
 * lock, reads the machine's tools, merges the edited tool into the chosen path with
 * AddToolForTools, then writes and sends the whole set through SendServer.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.CuttingToolCatalogPlugin.Resources;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using ToolBase = EvlaTix.KMLib.ToolRelated.ToolBase;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using static Ralvero.Common.Data.BoolMixIn;
using ErrorMessageList = System.Collections.Generic.List<string>;

namespace EvlaTix.CuttingToolCatalogPlugin;

internal class ToolAddSeq
{
    /// <summary>
    /// The machine list is loaded by GetMcList the first time SelectMc needs it, then reused for
    /// this instance.
    /// </summary>
    private Lazy<List<MachineInfo>> AllMcInfos { get; }
    /// <summary>
    /// Passed into both ToolData copies by Init, so the next ShowForm opens with the machine chosen
    /// last time already set.
    /// </summary>
    public MachineInfo? LastSelectedMcInfo { get; set; }
    public ToolInfos Info { get; }
    public ToolData CurrentData { get; } = new();
    public ToolData PreviousData { get; } = new();

    public ToolAddSeq(ToolInfos info)
    {
        Info = info;
        AllMcInfos = Lazy.New(GetMcList);
    }

    private void Init(KMLib.ToolRelated.Tool tool)
    {
        // Both copies start from the same tool. CheckExistsEditedInfo compares them later to find
        // edits.
        PreviousData.Init(tool, LastSelectedMcInfo);
        CurrentData.Init(tool, LastSelectedMcInfo);
    }

    public void ShowForm(KMLib.ToolRelated.Tool tool)
    {
        Init(tool);
        var formToolAdd = new ToolAddForm(this);
        formToolAdd.ShowDialog();
    }

    internal bool AddToolToServer()
    {
        var mcId = CurrentData.McId;
        var tool = CurrentData.Tool;
        var toolKey = CurrentData.ToolKey;
        var pathNo = CurrentData.PathNo;

        // チェック
        if (mcId.IsNullOrEmpty())
        {
            Program.ThrowException(ResStr(1)); // No machine selected.
        }

        var viewer = Program.Viewer;
        // ツール情報登録禁止（CSP関連）
        if (viewer.Service.ToolManageLocked(mcId))
        {
            Program.ThrowException(ResStr(2)); // Another person compiles the cutting tool management.
        }

        try
        {
            // Every path after this point, including the early return on the overwrite prompt,
            // goes through the finally block that releases this lock.
            viewer.Service.StartToolManageLock(mcId);
            // 旧GET_T_TOOL_EX_ITEM相当の工具一覧取得
            if (Not(viewer.DbManager.ReadTools(mcId, out var tools)))
            {
                // When reading fails, the default path is added to the returned tools so that
                // GetPathTools below has a path to look in.
                tools.AddDefaultPath();
            }

            var targetTools = tools.GetPathTools(pathNo);

            // 同一拡張工具内で重複登録された工具が存在する
            if (targetTools.ContainsToolsKey(toolKey) && targetTools.Contains(toolKey, tool.No))
            {
                // Answering No leaves the machine's data unchanged.
                if (MsgBox.Show(ResStr(3), ResStr(4), MsgBoxButtons.YesNo).IsNotOk()) // This tool has already been registered.; Yes: OverWrite, No: Cancel
                {
                    return false;
                }
            }

            // ツール全体に加工有りが含まれているフラグON
            if (tools.ToolIsH)
            {
                // If any tool in the set has the flag, the added tool gets it too.
                tool.IsH = true;
            }

            // 対象のツールデータを格納する階層（<-共通工具情報
            AddToolForTools(targetTools, tool, toolKey);

            // ツール情報登録
            SendServer(tools, mcId);

            return true;
        }
        finally
        {
            // ツール情報登録禁止解除（CSP関連）
            viewer.Service.EndToolManageLock(mcId);
        }
    }

    private static void SendServer(Tools tools, string mcId)
    {
        var editedRoot = Program.Viewer.DbManager.EditedToolsPath(mcId);
        editedRoot.ToFile().Directory?.Create();

        var toolWrite = false;
        // Write runs inside Skin.Log, so its result is captured in toolWrite. Sending is tried
        // only if writing succeeded.
        Skin.Log("ToolAddSeq.SendServer WriteTools", () => toolWrite = tools.Write(editedRoot));
        if (Not(toolWrite) || Not(Program.Viewer.DbManager.SendTools(mcId, editedRoot)))
        { // Failed to send data to MC.
            Program.ThrowException(ResStr(5));
        }
    }

    internal static void AddToolForTools(PathTools targetTools, ToolBase addTool, ToolsKey toolKey)
    {
        Tool tool;
        // A common key stores the tool in Items under a running index. Any other key stores it
        // under OnumTools[toolKey], keyed by tool number.
        if (toolKey.KeyIsCommon())
        {
            //工具番号が完全に同じデータがなければその下に入る
            var tools = targetTools.Items;
            // A tool with the same number is reused and overwritten, not added again.
            var nullOrTool = tools.FirstOrDefault(x => x.Value.No.Equals(addTool.No)).Value;
            if (nullOrTool == null)
            {
                //なければ一番大きい番号+1になる
                int bigger = tools.MaxOrDefault(x => x.Key, 0) + 1;
                tool = new Tool();
                tools[bigger] = tool;
            }
            else
            {
                tool = nullOrTool;
            }
        }
        else
        {
            // The non-common key is time-stamped each time a tool is added under it.
            toolKey.SaveDate = DateTime.Now;
            targetTools.InitOnumToolsValue(toolKey);
            var tools = targetTools.OnumTools[toolKey];
            if (Not(tools.ContainsKey(addTool.No)))
            {
                tools.Add(addTool.No, new Tool());
            }

            tool = tools[addTool.No];
        }

        tool.CopyPropertiesFrom(addTool);
    }

    public bool CheckExistsEditedInfo()
    {
        // Returns true as soon as the path, the key or the tool's config string differs from the
        // copy taken in Init.
        if (CurrentData.PathNo != PreviousData.PathNo)
        {
            return true;
        }

        if (Not(CurrentData.ToolKey.EqualsKey(PreviousData.ToolKey)))
        {
            return true;
        }

        if (CurrentData.Tool.ToConfigString() != PreviousData.Tool.ToConfigString())
        {
            return true;
        }

        return false;
    }

    /// <summary>
    /// Collects every failing check instead of stopping at the first one. The bool is true only
    /// when the message list is empty.
    /// </summary>
    internal (bool, ErrorMessageList) CheckValidTool()
    {
        var sb = new ErrorMessageList();

        if (CurrentData.McId.IsNullOrEmpty())
        {
            sb.Add(ResStr(6)); // '機番' is required.
        }

        if (Not(CurrentData.IsCommonTool))
        {
            if (Not(CurrentData.ToolKey.ProcessInfoEnabled()))
            {
                sb.Add(ResStr(7)); // Select an item from the list.
            }
        }

        if (CurrentData.Tool.No <= 0)
        {
            sb.Add(ResStr(8)); // '工具番号' is required.
        }

        // 必須項目
        var mtType = CurrentData.McInfo?.GetMtType() ?? MtType.No;
        var requiredList = CurrentData.Tool.RequiredItemCheck2(mtType)
            .Select(x => string.Format(ResStr(9), x.Item1)); // '{0}' is required.
        sb.AddRange(requiredList);

        (bool, ErrorMessageList) ret = new(sb.IsNullOrEmpty(), sb);
        return ret;
    }

    private static List<MachineInfo> GetMcList()
        => Program.Viewer.GetMachineInfos(true).Where(x => x.MajorType.ToolSupport()).ToList();

    public bool SelectMc(IWin32Window owner)
    {
        try
        {
            // Cancelling or picking the current machine returns false, so the caller can skip
            // refreshing.
            var newMcInfo = AllMcInfos.Value.SelectItem(owner, CurrentData.McInfo, true);
            if (newMcInfo == null || newMcInfo.McId == CurrentData.McId)
            {
                return false;
            }

            CurrentData.McInfo = newMcInfo;
            // Each time the machine changes, the path list is rebuilt from that machine's tools.
            CurrentData.McPathList = GetMcPathList(CurrentData.McId);

            // A clone is stored, so later edits to CurrentData.McInfo do not change the machine
            // remembered for the next ShowForm.
            LastSelectedMcInfo = CurrentData.McInfo.Clone() as MachineInfo;

            return true;
        }
        catch (Exception ex)
        {
            // Errors go to Program.SetErr and are reported as no change.
            Program.SetErr(ex);
            return false;
        }
    }

    private static List<int> GetMcPathList(string mcId)
        => Program.Viewer.DbManager.ReadTools(mcId, out var tools) ? tools.Paths.Keys.ToList() : [0];

    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ToolAddSeq), no);
}
