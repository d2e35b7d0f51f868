/*
 * Helpers that set a cell style's normal and selected colors together, so a cell looks the same
 * whether or not it is selected.
 */
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// DataGridViewCellStyle를 쉽게 사용하기 위한 기능들을 제공하는 정적 클래스입니다.
    /// </summary>
    public static class DataGridViewCellStyleMixIn
    {
        public static void SetColors(this DataGridViewCellStyle style, Color foreColor, Color backColor)
        {
            style.ForeColor = foreColor;
            style.SelectionForeColor = foreColor;
            style.BackColor = backColor;
            style.SelectionBackColor = backColor;
        }
        public static void SetColors(this DataGridViewCellStyle style, Color backColor)
        {
            // When only a back color is given, the fore color comes from BackToFore.
            Color foreColor = backColor.BackToFore();
            // For Color.Empty or Transparent, the fore color takes that same value instead of a
            // derived one.
            if (backColor.EqualsAny(Color.Empty, Color.Transparent))
            {
                foreColor = backColor;
            }
            style.SetColors(foreColor, backColor);
        }
        public static void SetForeColors(this DataGridViewCellStyle style, Color foreColor)
        {
            style.ForeColor = foreColor;
            style.SelectionForeColor = foreColor;
        }
        public static void SetBackColors(this DataGridViewCellStyle style, Color backColor)
        {
            style.BackColor = backColor;
            style.SelectionBackColor = backColor;
        }

        /// <summary>
        /// All four colors are copied from src, including the selection pair, so the two styles
        /// match in both states.
        /// </summary>
        public static void CopyColorsFrom(this DataGridViewCellStyle style, DataGridViewCellStyle src)
        {
            style.ForeColor = src.ForeColor;
            style.SelectionForeColor = src.SelectionForeColor;
            style.BackColor = src.BackColor;
            style.SelectionBackColor = src.SelectionBackColor;
        }

        /// <summary>
        /// The selection colors follow the current normal colors, so selecting the cell shows no
        /// visible change.
        /// </summary>
        public static void CopyColorToSelectedColor(this DataGridViewCellStyle style)
        {
            style.SelectionForeColor = style.ForeColor;
            style.SelectionBackColor = style.BackColor;
        }
    }
}
