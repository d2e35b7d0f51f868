/*
 * Entry point the viewer calls: it offers one application menu item when an accessible machine
 * exists, and opens MainForm either from the menu with a fresh MainSeq or from the viewer with a
 * MainSeq filled from a ChatterSuppressionOpenConfig. The static Config and resource strings are
 * shared with the rest of the plugin, and DefaultCondition is the PrgCondition held in that
 * Config.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common;  
using Ralvero.Common.Data;  
using EvlaTix.KMLib;
using EvlaTix.KMVL;
using EvlaTix.ViewerPluginBase;
using VPB = EvlaTix.ViewerPluginBase.Program;
using Properties = EvlaTix.ChatterSuppressionPrgPlugin.Properties;
using EvlaTix.ChatterSuppressionPrgPlugin.Forms;

namespace EvlaTix.ChatterSuppressionPrgPlugin;

/// <summary>  
/// ビューアが実装する一部機能をプラグイン側へ公開するためのI/Fクラス  
/// </summary>  
public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
{
    /// <summary>
    /// リソース.
    /// </summary>
    internal static ResString ResStr { get; } = new(
        Resources.CommonResString.ResourceManager);

    /// <summary>
    /// 既定値を取得.
    /// </summary>
    internal static PrgCondition DefaultCondition => Config.PrgCondition;

    /// <summary>
    /// 設定ファイル.
    /// </summary>
    internal static Config Config { get; } = new();

    /// <summary>
    /// Name.
    /// </summary>
    public override string Name => GetType().GetAssemblyName();

    /// <summary>
    /// メニューから表示する画面のID  
    /// </summary>  
    internal static string MenuId => 
        typeof(ViewerPlugin).GetAssemblyName() +
        "D914FFDC-1D6F-421D-8F06-E333D6FDC6F1";

    /// <summary>  
    /// ビューア起動時の初期化時に呼ばれる  
    /// </summary>  
    /// <returns></returns>  
    public override IList<KMLib.MenuItem> GetMenuItems()
    {
        // ライセンスチェック  
        if (VPB.Viewer.ServerInfo.AccessableMcExists.Not()) return null;

        // メニュー用情報を返す  
        return new List<KMLib.MenuItem>
        {
            new(GetResStr(1),
                ShowForm,
                Properties.Resources.ChatterSuppressionPrg,
                11000,
                KMLib.MenuCategory.Applications,
                GetResStr(2),
                MenuId)
        };
    }

    private static void ShowForm() => ShowForm(new MainSeq());

    /// <summary>
    /// Both entry routes end here: the form receives the sequence in its constructor and is added
    /// to the viewer as a child form.
    /// </summary>
    private static void ShowForm(MainSeq seq)
    {
        MainForm form = new(seq);
        VPB.Viewer.AddChildForm(form);
    }

    /// <summary>  
    /// ビューアから現在表示されているプラグイン内画面のI/Fを呼び出す  
    /// </summary>  
    /// <param name="openConfig"></param>
    public override void ShowChatterSuppressionForm(
        ChatterSuppressionOpenConfig openConfig)
    {
        MainSeq seq = new();
        // The sequence is set up before the form is built, so the form starts with the values from
        // the open config.
        seq.InitFromOpenConfig(openConfig);
        ShowForm(seq);
    }
    /// <summary>  
    /// メニューが有効か  
    /// </summary>  
    public override bool ChatterSuppressionMenuEnabled =>
        VPB.Viewer.DisableAppMenuIds.Contains(MenuId).Not();

    /// <summary>  
    /// ビューアから呼ばれ、ビューア起動時の初期化を行う想定  
    /// </summary>  
    /// <returns></returns>  
    public override bool Init() => true;

    /// <summary>  
    /// ビューアから呼ばれ、ビューア終了時の終了処理を行う想定  
    /// </summary>  
    /// <returns></returns>  
    public override bool Term() => true;

    /// <summary>
    /// Gives the viewer the same static Config instance the plugin uses, not a copy.
    /// </summary>
    public override ConfigBase GetConfig() => Config;

    /// <summary>
    /// Menu texts are looked up under this class's name in the shared resource strings.
    /// </summary>
    private static string GetResStr(int no) =>
        ResStr.Get(nameof(ViewerPlugin), no);
}
