/*
 * Draws a dashboard app's picture from the menu icons of up to four of its apps on a transparent
 * square bitmap. CreateAppIcon returns a 150 px bitmap for the list tile or a 60 px one for menus.
 * RefreshIcon stores the menu version in the config's Icon.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs;

internal static class IconCreator
{
    /// <summary>
    /// ダッシュボードのアイコンの形を作成します。アプリ一覧画面に使用されます。
    /// </summary>
    /// <param name="forMenu">メニュー向けの作成するかどうか。</param>
    internal static Bitmap CreateAppIcon(
        this DashboardAppConfig config,
        bool forMenu = false)
    {
        // アイコンの作成につかわれるアイコン。
        var icons = config.Apps.Values
            .ToList(x => x.AppType)
            .Select(type => ViewerPlugin.GetMenuItem(type))
            .Where(x => x != null)
            .Take(4)
            .ToList(x => x.Icon);

        // Sizes for the two targets. diff is the margin from each edge; it is negative for menus,
        // so corner icons start 2 px past the edge.
        var width = forMenu ? 60 : 150;
        var iconWidth = forMenu ? 34 : 60;
        var diff = forMenu ? -2 : 10;

        var image = new Bitmap(width, width);
        using var g = Graphics.FromImage(image);

        g.SmoothingMode = SmoothingMode.HighQuality;
        g.InterpolationMode = InterpolationMode.HighQualityBicubic;
        // BackColor has alpha 0, so any area not covered by an icon stays transparent.
        g.Clear(BackColor);

        // Layout by count, with tile sizes: one icon is centred at (45,45), since (150-60)/2 = 45.
        // Two icons sit at x 10 and 150-10-60 = 80 on the middle row. Three or four fill the
        // corners of a 2x2 grid, with the fourth at bottom right. With no icons the bitmap stays
        // fully transparent.
        switch (icons.Count)
        {
            case 1:
                g.DrawImage(icons[0],
                    new Rectangle((width - iconWidth) / 2, (width - iconWidth) / 2,
                        iconWidth, iconWidth));
                break;

            case 2:
                g.DrawImage(icons[0],
                    new Rectangle(diff, (width - iconWidth) / 2, iconWidth, iconWidth));
                g.DrawImage(icons[1],
                    new Rectangle(width - diff - iconWidth, (width - iconWidth) / 2, iconWidth, iconWidth));
                break;

            case 3:
            case 4:
                g.DrawImage(icons[0],
                    new Rectangle(diff, diff, iconWidth, iconWidth));
                g.DrawImage(icons[1],
                    new Rectangle(width - diff - iconWidth, diff, iconWidth, iconWidth));
                g.DrawImage(icons[2],
                    new Rectangle(diff, width - diff - iconWidth, iconWidth, iconWidth));
                if (icons.Count >= 4)
                {
                    g.DrawImage(icons[3],
                        new Rectangle(width - diff - iconWidth, width - diff - iconWidth, iconWidth, iconWidth));
                }

                break;
        }

        return image;
    }

    /// <summary>
    /// メニュー用のアイコンを作成して、構成設定に設定します。
    /// </summary>
    internal static void RefreshIcon(this DashboardAppConfig config)
    {
        // Always uses the 60 px menu variant.
        config.Icon = IconCreator.CreateAppIcon(config, true);
    }

    /// <summary>
    /// クライアント表示用の背景色
    /// </summary>
    // 透明
    public static Color BackColor = Color.FromArgb(0, 0, 0, 0);
}
