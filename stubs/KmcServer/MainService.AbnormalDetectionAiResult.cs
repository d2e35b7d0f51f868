// Stand-in for the server's finished AI learning results (the abnormal detection AI plug-in's result page): the items'
// abnormality over time, the whole item's and each channel's (ai_learning_trends.csv), the simulated NG items (a label
// "Type/level" in ai_learning_items.csv), the model's inference setting and conversion error (ai_learning_models.csv);
// an update stores the threshold (ai_learning_runs.csv), the inference setting and the wave matching (ai_learning_configs/).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.Ai;
using GalleVio.ServerConfigs;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAiLearningModelInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAiLearningModelInfoResponse")]
        LearningModelInfo GetAiLearningModelInfo(string loginKey, LearningResultKey key);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateAiLearningResult", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateAiLearningResultResponse")]
        void UpdateAiLearningResult(string loginKey, LearningResult result);
    }

    public partial class MainService
    {
        string AiModelsPath => Path.Combine(Store.Dir, "ai_learning_models.csv");

        /// <summary># Id,InferenceEnabled,ModelConvertError</summary>
        string[] AiModelRow(string id) => CsvRows(AiModelsPath).FirstOrDefault(r => r[0] == id);

        /// <summary>The result's details; its evaluation values computed from its labelled items at its threshold</summary>
        void AddAiResultDetails(LearningResult result)
        {
            var id = result.Info.Id;
            result.InferenceEnabled = AiModelRow(id)?[1] == "true";
            foreach (var r in CsvRows(Path.Combine(Store.Dir, "ai_learning_items.csv")).Where(r => r[0] == id && r[2].Contains("/")))
            {
                var item = result.Items.First(x => x.Key == r[1]);
                item.SimulatedNgType = (AiSimulatedNgType)Enum.Parse(typeof(AiSimulatedNgType), r[2].Split('/')[0]);
                item.SimulatedChangeLevel = int.Parse(r[2].Split('/')[1]);
                result.Config.SimulatedNgData.Enabled = true;
            }
            // # ResultId,Key,Ch (-1: the whole item),the abnormality a second, ';' between
            foreach (var r in CsvRows(Path.Combine(Store.Dir, "ai_learning_trends.csv")).Where(r => r[0] == id))
            {
                var item = result.Items.FirstOrDefault(x => x.Key == r[1]);
                if (item == null) { continue; }
                var ys = r[3].Split(';').Select(x => float.Parse(x, CultureInfo.InvariantCulture)).ToList();
                var ch = int.Parse(r[2]);
                if (ch < 0) { item.SetXys(ys.Select((_, i) => (float)i).ToList(), ys); continue; }
                while (item.Chs.Count <= ch) { item.Chs.Add(new LearningItemCh()); }
                item.Chs[ch].Ys = ys;
                item.Chs[ch].MaxY = ys.Max();
            }
            // The largest abnormality of the OK and NG items: median, sample deviation and variance, skewness and excess
            // kurtosis (of the population's moments), and the F value of their judge at the threshold (NG the positives)
            var values = result.Items.Where(x => !result.Config.IsExceptKey(x.Key)).Select(x => x.MaxY).OrderBy(x => x).ToList();
            if (values.Count < 2) { return; }
            int n = values.Count, tp = result.GetItemCount(false, false), fp = result.GetItemCount(true, false), fn = result.GetItemCount(false, true);
            var mean = values.Average();
            double Moment(int k) => values.Average(x => Math.Pow(x - mean, k));
            var variance = Moment(2) * n / (n - 1);
            var evaluation = result.Info.EvaluationValues;
            evaluation[AiEvaluationValueType.Median] = n % 2 == 1 ? values[n / 2] : (values[n / 2 - 1] + values[n / 2]) / 2;
            evaluation[AiEvaluationValueType.Variance] = variance;
            evaluation[AiEvaluationValueType.Sd] = Math.Sqrt(variance);
            evaluation[AiEvaluationValueType.Skewness] = Moment(3) / Math.Pow(Moment(2), 1.5);
            evaluation[AiEvaluationValueType.Kurtosis] = Moment(4) / Math.Pow(Moment(2), 2) - 3;
            evaluation[AiEvaluationValueType.FScore] = tp == 0 ? 0 : 2.0 * tp / (2 * tp + fp + fn);
        }

        public LearningModelInfo GetAiLearningModelInfo(string loginKey, LearningResultKey key)
        {
            if (!AiLearnings(loginKey).Any(x => x.Info.Id == key.Id)) { throw new FaultException("The AI learning result was not found."); }
            return new LearningModelInfo { IsModelConvertError = AiModelRow(key.Id)?[2] == "true" };
        }

        /// <summary>Stores the result's threshold in its state row and its inference setting in its model row</summary>
        public void UpdateAiLearningResult(string loginKey, LearningResult result)
        {
            var id = result.Info.Id;
            if (!AiLearnings(loginKey).Any(x => x.Info.Id == id)) { throw new FaultException("The AI learning result was not found."); }
            var threshold = result.Threshold.ToString(CultureInfo.InvariantCulture);
            ReplaceAiRow(AiRunsPath, id, cols => cols[2] = threshold,
                new[] { id, LearningStatus.Completed, threshold }.Concat(Enumerable.Repeat("", 14)).ToArray());
            var convertError = AiModelRow(id)?[2] ?? "false";
            ReplaceAiRow(AiModelsPath, id, cols => cols[1] = result.InferenceEnabled ? "true" : "false",
                new[] { id, result.InferenceEnabled ? "true" : "false", convertError });
            StoreAiWaveMatching(result);
        }

        /// <summary>Edits the row of the id in place, or appends the new row</summary>
        static void ReplaceAiRow(string path, string id, Action<string[]> edit, string[] newRow)
        {
            var lines = File.Exists(path) ? File.ReadAllLines(path).ToList() : new List<string> { "# Id,InferenceEnabled,ModelConvertError" };
            var i = lines.FindIndex(l => !l.StartsWith("#") && l.Split(',')[0].Trim() == id);
            if (i < 0) { lines.Add(string.Join(",", newRow)); }
            else
            {
                var cols = lines[i].Split(',');
                edit(cols);
                lines[i] = string.Join(",", cols);
            }
            File.WriteAllLines(path, lines);
        }
    }
}
