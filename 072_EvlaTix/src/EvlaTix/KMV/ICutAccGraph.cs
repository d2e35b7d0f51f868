/*
 * Declares a graph control that shows acceleration or FFT values over a date range, with a current
 * time, named axis type and visibility. It is set up from a cut-result sequence, drawn, and can be
 * rendered to a bitmap.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Controls;
using TeeChart;

namespace EvlaTix.KMV
{
    // <summary>
    // トレンドグラフの上で操作
    // </summary>
    internal interface ICutAccGraph
    {
        IDateTimeRange Range { get; set; }
        double CurTime { get; set; }
        CutResultTrendType AccAxisType { get; set; }
        string GraphName { get; set; }
        CutAccValues AccValues { get; set; }
        CutFftValues FftValues { get; set; }
        System.Drawing.Bitmap CreateBitmap();
        void Draw();
        void Init(KMLib.CutResults.CutResultSeq seq);
        bool Visible { get; set; }
        /// <summary>
        /// A WinForms Control, so the graph can be moved between containers by setting this.
        /// </summary>
        Control Parent { get; set; }
    }
}
