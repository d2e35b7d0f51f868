/*
 * Pairs a process start time with a numeric value as one point of a time-value graph.
 */
using Ralvero.Common.Data;
using System;

namespace EvlaTix.CutResultOverlayPlugin
{
    internal class TimeValueGraphData
    {
        public TimeValueGraphData(DateTime processBeginDate, double value)
        {
            ProcessBeginDate = processBeginDate;
            Value = value;
        }
        public DateTime ProcessBeginDate { get; set; }
        public double Value { get; set; }
        /// <summary>
        /// CRLF puts the date on one line and the time below it.
        /// </summary>
        public string GetLabelStr() => ProcessBeginDate.ToYYMMDD(false) + "\r\n" + ProcessBeginDate.ToHHMMSS(false);
    }
}
