/*
 * Collects trend samples per path for export and builds a two-line header from a cut's date and
 * time span. GetTrendValues chooses the high-sampling or normal trend source based on the
 * configured data type. OutPutData holds the tool numbers, the cut times and one float list per
 * trend item.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing.Printing;

using KM = EvlaTix.KMV;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;

using Ralvero.Common;
using Ralvero.Common.Data;
using DateTimeMixIn = Ralvero.Common.Data.DateTimeMixIn;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using Tools = EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;

using GalleVio;

namespace EvlaTix.CutResultOverlayPlugin.Forms
{
    public sealed partial class CutResultOverlayForm : MdiChildFormBase
    {
        private List<float> GetTrendValues(PathResult pathRes, CutResultTrendInfo info)
        {
            // A null result from the high-sampling source becomes an empty list. The normal
            // source's result is returned as is.
            return KM.CutResultOverlayDataTypeMixIn.IsHighSampling(GetGraphDataConfig.DataType)
                ? pathRes.HighSamplingResult.GetTrends(info) ?? new List<float>()
                : pathRes.GetTrend(info)
                ;
        }

        private class OutPutData
        {
            public OutPutData()
            {
                ToolNos = new List<int>();
                CutBeginDate = new DateTime();
            }

            public List<int> ToolNos { get; set; }
            /// <summary>
            /// These times can only be set from outside, and they are read back only through
            /// ExcelHeaderStr.
            /// </summary>
            public DateTime CutBeginDate { private get; set; }
            public DateTime CutEndDate { private get; set; }
            /// <summary>
            /// The property is get-only, so callers fill this dictionary rather than replace it.
            /// </summary>
            public Dictionary<CutResultTrendInfo, List<float>> TrendValues { get; } = new Dictionary<CutResultTrendInfo, List<float>>();

            public string ExcelHeaderStr
            {
                get
                {
                    // The first line holds the begin date, and the second joins the begin and end
                    // times with a hyphen. Only the begin date appears, so a cut that runs past
                    // midnight shows its start day.
                    return
                        CutBeginDate.ToYYYYMMDD(false) +
                        "\n" +
                        CutBeginDate.ToHHMM(false) + "-" + CutEndDate.ToHHMM(false);
                }
            }
        }
    }
}
