using OpenCvSharp;
using System.Collections.Generic;

namespace Ralvero.Common.IA
{
    /// <summary>
    /// IAライブラリ内部用
    /// テンプレートマッチ結果格納クラス
    /// </summary>
    public class TemplateMatchResult
    {
        /// <summary>
        /// 位置 (中心位置, 左上から何ピクセルか)
        /// </summary>
        public CvPoint Center { get; }

        /// <summary>
        /// 角度 (左回りにXY平面上でpi/4のCenter.X値が小さくなる方向が正)
        /// </summary>
        public double Angle { get; }

        /// <summary>
        /// 倍率 (1.0が100%)
        /// </summary>
        public double Zoom { get; set; }

        /// <summary>
        /// 位置, 角度, 倍率込みの一致率
        /// </summary>
        public double MatchRate { get; }

        /// <summary>
        /// テンプレートの四つ角
        /// </summary>
        public List<CvPoint> Corners { get; }
        
        /// <summary>
        /// パターン画像部分の輝度分散
        /// </summary>
        public double Variance { get; }

        /// <summary>
        /// パターンNo
        /// </summary>
        public int PatternNo { get; }

        /// <summary>
        /// テンプレートサイズ
        /// </summary>
        public CvSize Size { get; }

        /// <summary>
        /// All values are fixed at construction except Zoom, which stays settable afterwards.
        /// </summary>
        public TemplateMatchResult(CvPoint center, double angle, double zoom, double matchRate, IEnumerable<CvPoint> cornerOffsets, double variance, int ptnNo, CvSize size)
        {
            Center = center;
            Angle = angle;
            Zoom = zoom;
            MatchRate = matchRate;
            // Corners are stored in absolute image coordinates, each offset added to center. An
            // offset of (-10,-5) with center (100,50) gives (90,45). An empty offset sequence
            // leaves Corners empty.
            Corners = new List<CvPoint>(); foreach (var v in cornerOffsets) { Corners.Add(center + v); }
            Variance = variance;
            PatternNo = ptnNo;
            Size = size;
        }

    }

    /// <summary>
    /// IAライブラリ内部テンプレートマッチ結果格納クラスのList
    /// </summary>
    class TemplateMatchResultList : List<TemplateMatchResult>
    {
        /// <summary>
        /// Kept apart from the items, so it is not recomputed when results are added or removed.
        /// </summary>
        public double MaxMatchRate { get; set; }

    }

}
