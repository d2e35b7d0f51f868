/*
 * Recolours the process blocks drawn as Shape series in the model graph and blanks labels too wide
 * for their block. SetModelGraphData walks the shapes tagged with process entries, skipping the
 * selected entry, and sets each one's colour and label via the two helpers. Both helpers read
 * _seq.ViewModel.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.OperationForecasts;
using GalleVio.SqlServerModel;
using McProcessModelInfo = GalleVio.McProcessModelInfo;
using Steema.TeeChart.Styles;
using System.Drawing;
using System.Linq;

namespace EvlaTix.OperationForecastPlugin.McProcessModelEdit
{
    public partial class ModelEditForm : MdiChildFormBase
    {
        #region 各コントロールにセットするためのデータを生成する

        private void SetModelGraphData()
        {
            var model = _seq?.ViewModel?.ProcessModel;

            // 選択されている工程以外
            bool IsNotSelected(McProcessModelInfo x) => x != _seq.ViewModel.SelectedModelInfo;

            // The selected block is filtered out here, so this loop never recolours it or hides
            // its label; the selected branch in GetModelGraphColor is not reached from this loop.
            var modelInfoList = model.Where(IsNotSelected).ToList();
            foreach (var shape in modelGraph.Series.OfType<Shape>().ToList())
            {
                // Shapes with no process-entry Tag, or tagged with the selected entry, keep their
                // colour and text.
                if (!(shape.Tag is McProcessModelInfo item) || !modelInfoList.Contains(item))
                {
                    continue;
                }

                shape.Color = GetModelGraphColor(item);
                ApplyTextSizeMax(shape);
            }
        }

        // 工程の文字を表示する長さが超えた場合は非表示にする
        void ApplyTextSizeMax(Shape shape)
        {
            var model = _seq.ViewModel.ProcessModel;
            // Block width in pixels is graph width times zoom times the block's share of the total
            // duration: 800 px, zoom 1.5 and 10 of 120 gives 100.
            var proTime = modelGraph.Width * _zoomRate * (shape.Tag as McProcessModelInfo).GetTargetTime() / model.Duration;
            var longSentence = shape.Text.OrderByDescending(s => s.Length).FirstOrDefault();
            // The line with the most characters, measured in the shape's font plus a 5 px margin,
            // must fit in the block.
            var longSentenceLength = shape.Font.DrawingFont.PreferredWidth(longSentence) + 5d;

            if (proTime < longSentenceLength)
            {
                // Nothing here restores the text if zooming later makes room.
                shape.Text = new[] { "" };
            }
        }

        // 工程の色
        Color GetModelGraphColor(McProcessModelInfo item)
        {
            if (item.IsPauseData.Not())
            {
                return Color.FromArgb(0, 208, 94);
            }

            var pauseColor = Color.FromArgb(255, 179, 179);
            if (item == _seq.ViewModel.SelectedModelInfo)
            {
                return pauseColor.Blend(Color.Orange, 0.5);
            }

            return pauseColor;
        }

        #endregion
    }
}
