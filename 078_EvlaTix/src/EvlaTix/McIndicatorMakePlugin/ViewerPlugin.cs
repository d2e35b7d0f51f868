/*
 * Supplies a viewer plugin with a single analysis menu entry that opens McIndicatorMakeForm. The
 * entry is listed only when the viewer's server info reports an accessible Mc. Choosing it either
 * reactivates an existing form of that type or starts a new McIndicatorMakeSeq. Init and Term do
 * no work, and GetConfig hands the host the static Config instance.
 */
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using Program = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.McIndicatorMakePlugin;
#pragma warning disable CRR0035
public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
#pragma warning restore CRR0035
{
    public  override string  Name => GetType().GetAssemblyName();
    /// <summary>
    /// The menu id is the assembly name followed by a fixed GUID string, and it is passed as the
    /// last argument of the menu item built in GetMenuItems.
    /// </summary>
    public  static  string? MenuId => typeof(ViewerPlugin).GetAssemblyName() + @"B00F56D1-136E-4704-AC78-49275C5B3B93";
    internal static Config   Config      { get; } = new();
    public  static  ResString ResStr { get; } = new(Resources.CommonResString.ResourceManager);
    #region Resource strings

    // リソース定義を取り出しやすくする
    private static string GetResStr(int no)
        => ResStr.Get(typeof(ViewerPlugin).Name, no);

    /// <summary>
    /// アプリケーション名
    /// </summary>
    public static string AppName => GetResStr(1);         // アプリケーション名

    #endregion

    #region Functions of IViewerPlugin
    /// <summary>
    /// Called when this processing is loaded.
    /// </summary>
    public override bool Init()
    {

        return true;
    }

    /// <summary>
    /// Called when this processing is closed.
    /// </summary>
    public override bool Term()
    {

        return true;
    }

    /// <summary>
    /// Returns the menu items of this plugin.
    /// </summary>
    /// <returns>Returns list of menu.</returns>
    #pragma warning disable CRR0029
    public override IList<MenuItem>? GetMenuItems()
    #pragma warning restore CRR0029
    {
        // When AccessableMcExists is false this returns null rather than an empty list.
        return Program.Viewer.ServerInfo.AccessableMcExists.Not() ? null : new List<MenuItem>()
        {
            new(AppName, ShowForm, Properties.Resources.McIndicatorMake, 12_000, MenuCategory.Analysis, GetResStr(2), MenuId),
        };
    }
    #endregion

    #region Events of MenuItems
    private static void ShowForm()
    {
        // When ActivateMdiChild returns true the method stops here, so a new McIndicatorMakeSeq is
        // created only when that call returns false.
        if (Program.Viewer.IMainForm.ActivateMdiChild<Forms.McIndicatorMakeForm>())
            return;
        new McIndicatorMakeSeq().ShowForm();
    }
    #endregion

    /// <summary>
    /// 共通コンフィグを返す。
    /// </summary>
    /// <returns>共通コンフィグ</returns>
    public override ConfigBase GetConfig() => Config;
}
