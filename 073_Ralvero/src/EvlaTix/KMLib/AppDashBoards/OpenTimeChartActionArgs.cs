using System;

namespace EvlaTix.KMLib.AppDashBoards
{
    /// <summary>A request to the dashboard's apps to open the time chart of a machine over a span</summary>
    public class OpenTimeChartActionArgs : EventArgs
    {
        public string McId { get; }
        public DateTime From { get; }
        public DateTime To { get; }
        public AppDashboardSeq Sender { get; }

        public OpenTimeChartActionArgs(string mcId, DateTime from, DateTime to, AppDashboardSeq sender)
        {
            McId = mcId;
            From = from;
            To = to;
            Sender = sender;
        }
    }
}
