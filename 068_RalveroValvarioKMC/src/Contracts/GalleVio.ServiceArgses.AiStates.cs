// Data contracts of GetAiStates (the AI status screen's search), written from their use in EvlaTix.AiStatusPlugin.
using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.Ai;

namespace GalleVio.ServiceArgses
{
    public partial class GetAiStatesArgs
    {
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        /// <summary>The lines whose machines' AIs are asked for, as McLocationStr("|")</summary>
        public List<string> McLocationStrs { get; set; } = new List<string>();
    }

    public partial class GetAiStatesResult
    {
        /// <summary>The state of each AI applied to a machine of the lines, by its learning result's Id</summary>
        public Dictionary<string, AiState> Items { get; set; } = new Dictionary<string, AiState>();

        /// <summary>The numbers of AIs that ran, or not, and that judged accurately, or not (as the donut charts' values)</summary>
        public double NormalRunCount => Items.Values.Count(x => x.IsNormalRun);
        public double AbnormalRunCount => Items.Count - NormalRunCount;
        public double NormalAccuracyCount => Items.Values.Count(x => x.IsNormalAccuracy);
        public double AbnormalAccuracyCount => Items.Count - NormalAccuracyCount;
    }

    /// <summary>One applied AI (its learning result) and its judgements within the period</summary>
    public class AiState
    {
        /// <summary>The OK rate [%] below which the AI's accuracy is abnormal</summary>
        public const double NormalOkRateMin = 90;

        public LearningResultInfo Info { get; set; } = new LearningResultInfo();
        public List<AiJudgement> Histories { get; set; } = new List<AiJudgement>();

        public int HistoryCount => Histories.Count;
        /// <summary>The share of OK judgements [%]; NaN with no judgement</summary>
        public double OkRate => HistoryCount == 0 ? double.NaN : Histories.Count(x => x.IsOk) * 100.0 / HistoryCount;
        /// <summary>The AI ran: it judged at least once in the period</summary>
        public bool IsNormalRun => HistoryCount > 0;
        public bool IsNormalAccuracy => double.IsNaN(OkRate) || OkRate >= NormalOkRateMin;
    }

    /// <summary>One judgement of an AI on a process: OK, or abnormal detected</summary>
    public class AiJudgement
    {
        public DateTime Date { get; set; }
        public bool IsOk { get; set; }
    }
}
