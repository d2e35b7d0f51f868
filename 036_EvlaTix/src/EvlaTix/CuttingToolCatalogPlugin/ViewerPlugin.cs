/*
 * Plugs the cutting-tool catalog into the viewer. It preloads the catalog's web pages, offers one
 * menu entry and opens the catalog in a WebBrowserForm child window.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.CuttingToolCatalogPlugin.Resources;
using EvlaTix.KomMicsWebView2;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;
using System.Windows.Forms;
using static Ralvero.Common.Data.BoolMixIn;
using PluginParamType = System.Collections.Generic.IList<EvlaTix.KMLib.MenuItem>;

namespace EvlaTix.CuttingToolCatalogPlugin;

public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
{
    public static ResString ResStr { get; } = new(CommonResString.ResourceManager);

    // プラグインの初期化処理
    public override bool Init()
    {
        return true;
    }

    public override bool Term()
    {
        return true;
    }

    public override void InitDevice()
    {
        // Any exception while getting the catalog info or registering its URLs is ignored, so
        // device setup goes on without preloading.
        Skin.ExceptionIgnore(() =>
        {
            GalleVio.CuttingToolCatalogInfo ctCatInfo = Program.Viewer.Service.GetCuttingToolCatalogInfo();

            Program.Viewer.AddBackendWebLoadingUrl(ctCatInfo.HomeUrl);
            Program.Viewer.AddBackendWebLoadingUrl(ctCatInfo.StartUrl);
        });
    }

    // プラグインの名称
    public override string Name
    {
        get { return base.GetType().GetAssemblyName(); }
    }

    // プラグインのメニューを返す
    // Viewer側でメニューは整形されるため、ここで返すメニューは
    // 必須メニューとその他メニューのリストを返す
    public override PluginParamType GetMenuItems()
    {
        //メニュー無し
        if (Not(Program.Viewer.ServerInfo.AccessableMcExists) &&
            Not(Program.Viewer.ServerInfo.IsToolMaker))
        {
            return null!;
        }

        PluginParamType retVal =
        [//必要な分だけ作成する
            new(
                ResStr2(1), // カタログ登録
                ShowForm,
                Properties.Resources.CuttingToolCatalogPlugin,
                25d,
                KMLib.MenuCategory.FavoriteStartup,
                ResStr2(2), // Please select a machine.
                MenuId)
        ];
        return retVal;
    }

    /// <summary>
    /// Joins the assembly name with a fixed suffix, giving the menu entry an ID tied to this
    /// plugin.
    /// </summary>
    public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "CuttingToolCatalogPlugin";

    private void ShowForm()
    {
        Program.Viewer.AddChildForm(new WebBrowserForm(new CuttingToolCatalogFormSeq()));
    }

    /// <summary>
    /// Looks up resource strings under this class's name, the same way ToolAddSeq uses its own
    /// class name.
    /// </summary>
    private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
}
