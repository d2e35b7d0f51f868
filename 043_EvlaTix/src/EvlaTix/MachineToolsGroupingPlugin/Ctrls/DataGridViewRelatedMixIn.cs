using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.MachineToolsGroupingPlugin.Ctrls {
    /// <summary>
    /// DataGridViewに使用する拡張メソッドを集めたクラスです。
    /// DataGridViewをカスタマイズする際に使用してください。
    /// </summary>
    public static class DataGridViewRelatedMixIn {
        /// <summary>
        /// このメソッドはDataGridViewRowの拡張メソッドです。
        /// 列を指定してセルを取得します。
        /// </summary>
        /// <param name="row">行</param>
        /// <param name="clm">列</param>
        /// <returns>行・列で指定したセル</returns>
        public static DataGridViewCell Cell(this DataGridViewRow row, DataGridViewColumn clm) {
            // Looks up the cell by column Name rather than index, so it still works after columns
            // are reordered. The name must exist in the row's grid.
            return row.Cells[clm.Name];
        }

        /// <summary>
        /// このメソッドは拡張メソッドです。
        /// 文字列を描画します。
        /// </summary>
        /// <param name="graphics"></param>
        /// <param name="bounds"></param>
        /// <param name="cellStyle">フォント・色はセルのスタイルのものが使われます。</param>
        /// <param name="text">描画する文字列</param>
        /// <param name="flags"></param>
        public static void DrawText(this Graphics graphics, Rectangle bounds
        , DataGridViewCellStyle cellStyle, string text
        , TextFormatFlags flags = TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter) {
            // Font and colour are taken from the cell style, and by default the text is centred
            // both ways within bounds.
            DrawText(graphics, bounds, cellStyle.Font, cellStyle.ForeColor, text, flags);
        }

        /// <summary>
        /// このメソッドは拡張メソッドです。
        /// 文字列を描画します。
        /// </summary>
        /// <param name="graphics"></param>
        /// <param name="bounds"></param>
        /// <param name="font"></param>
        /// <param name="foreColor"></param>
        /// <param name="text">描画する文字列</param>
        /// <param name="flags"></param>
        public static void DrawText(this Graphics graphics, Rectangle bounds
        , Font font, Color foreColor, string text
        , TextFormatFlags flags = TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter) {
            // TextRenderer draws with GDI, so size such text with TextRenderer.MeasureText rather
            // than Graphics.MeasureString.
            TextRenderer.DrawText(graphics, text, font, bounds, foreColor, flags);
        }
    }
}
