/*
 * Scales fonts and control sizes by a rate, always starting from a stored base font size, height
 * or width rather than the control's current value. Because of this, repeated calls with the same
 * rate give the same result instead of compounding. The single-control methods do the work through
 * GetScaledSize and GetScaledFont, and the collection and dictionary overloads call them for each
 * control.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    public static class ZoomFunc
    {
        /// <summary>
        /// サイズ、倍率から倍率適応後のサイズを整数（>= 1）で返す
        /// </summary>
        public static int GetScaledSize(float size, float scaleRate)
        {
            // Rounds to a whole number and never returns less than 1: 30 at 0.5 gives 15, while 1
            // at 0.3 rounds to 0 and is raised to 1.
            return Math.Max(1, (size * scaleRate).RoundOff(0).ToInt());
        }

        /// <summary>
        /// フォント、サイズ、倍率から倍率適応後のフォントを返す
        /// </summary>
        public static Font GetScaledFont(Font font, float size, float scaleRate)
        {
            // The size keeps two decimals and is floored at 1 point; 9 at 1.5 gives 13.5.
            float fontSize = (size * scaleRate).RoundOff(2);
            return font.CreateSizeChangedFont(Math.Max(fontSize, 1));
        }

        /// <summary>
        /// フォントの拡大縮小
        /// </summary>
        /// <param name="ctrl">フォント変更対象のコントロール</param>
        /// <param name="defaultFont">変更のもととなるフォント</param>
        /// <param name="scaleRate">倍率</param>
        public static void ZoomFont(this Control ctrl, Font defaultFont, float scaleRate)
        {
            // The new font is built from the control's current font, but its size is taken from
            // defaultFont, so only defaultFont's Size matters here.
            ctrl.Font = GetScaledFont(ctrl.Font, defaultFont.Size, scaleRate);
        }

        /// <summary>
        /// フォントの拡大縮小
        /// </summary>
        public static void ZoomFont(this IEnumerable<Control> ctrls, IEnumerable<Font> defaultFonts, float scaleRate)
        {
            // Zip pairs controls and fonts by position and stops at the shorter sequence, so extra
            // controls keep their font.
            foreach ((var ctrl, var defaultFont) in ctrls.Zip(defaultFonts))
            {
                ZoomFont(ctrl, defaultFont, scaleRate);
            }
        }

        /// <summary>
        /// フォントの拡大縮小
        /// </summary>
        public static void ZoomFont(this IEnumerable<Control> ctrls, Font defaultFont, float scaleRate)
        {
            foreach (var ctrl in ctrls)
            {
                ZoomFont(ctrl, defaultFont, scaleRate);
            }
        }

        /// <summary>
        /// フォントの拡大縮小
        /// </summary>
        public static void ZoomFont(this IDictionary<Control, Font> ctrlAndDefaultFonts, float scaleRate)
        {
            ctrlAndDefaultFonts.ForEach((c, f) => ZoomFont(c, f, scaleRate));
        }

        /// <summary>
        /// コントロールの高さを変更する
        /// </summary>
        /// <param name="ctrl">変更対象のコントロール</param>
        /// <param name="defaultHeight">変更のもととなる高さ</param>
        /// <param name="scaleRate">倍率</param>
        public static void ZoomHeight(this Control ctrl, int defaultHeight, float scaleRate)
        {
            // The height comes from defaultHeight, not ctrl.Height; for example, 24 at 1.25 gives
            // 30.
            ctrl.Height = GetScaledSize(defaultHeight, scaleRate);
        }

        /// <summary>
        /// コントロールの幅を変更する
        /// </summary>
        /// <param name="ctrl">変更対象のコントロール</param>
        /// <param name="defaultWidth">変更のもととなる幅</param>
        /// <param name="scaleRate">倍率</param>
        public static void ZoomWidth(this Control ctrl, int defaultWidth, float scaleRate)
        {
            ctrl.Width = GetScaledSize(defaultWidth, scaleRate);
        }

        /// <summary>
        /// コントロールの高さを変更する（複数コントロール一括）
        /// </summary>
        public static void ZoomHeight(this IDictionary<Control, int> ctrlAndDefaultHeights, float scaleRate)
        {
            ctrlAndDefaultHeights.ForEach((c, h) => ZoomHeight(c, h, scaleRate));
        }

        /// <summary>
        /// コントロールの幅を変更する（複数コントロール一括）
        /// </summary>
        public static void ZoomWidth(this IDictionary<Control, int> ctrlAndDefaultWidths, float scaleRate)
        {
            ctrlAndDefaultWidths.ForEach((c, w) => ZoomWidth(c, w, scaleRate));
        }
    }
}
