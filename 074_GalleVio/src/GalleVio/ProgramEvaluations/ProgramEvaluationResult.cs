using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio.ProgramEvaluations.Configs;

namespace GalleVio.ProgramEvaluations
{
    /// <summary>A text in English and Japanese; Current is the one of the program's language</summary>
    public class ProgramEvaluationText
    {
        public string EN { get; set; } = "";
        public string JP { get; set; } = "";
        public string Current => ResString.Language == "JP" ? JP : EN;
        public ProgramEvaluationText() { }
        public ProgramEvaluationText(string en, string jp) { EN = en ?? ""; JP = jp ?? ""; }
    }

    /// <summary>What one item of the evaluation looks for: its category, summary, the program patterns (Keywords) and its weight within the category</summary>
    public class ProgramEvaluationConfigItem
    {
        public ProgramEvaluationCategory Category { get; set; }
        public ProgramEvaluationText Summary { get; set; } = new ProgramEvaluationText();
        public List<ProgramEvaluationText> Keywords { get; set; } = new List<ProgramEvaluationText>();
        public double Weight { get; set; }
        /// <summary>The welding feature the item scores (null: not a feature item)</summary>
        public ProgramEvaluationFeature? Feature { get; set; }
    }

    /// <summary>The score (0 to 100) of one item, what was found, and its share of the total score (Ratio, 0 to 1)</summary>
    public class ProgramEvaluationResultItem
    {
        public double Score { get; set; }
        public string Detail { get; set; } = "";
        public double Ratio { get; set; }
    }

    /// <summary>
    /// The evaluation of an NC program run: each category (cycle time, program, features, comments) carries an equal
    /// share of the total, shared among its items by their weights. Features the machine's feature settings mark as
    /// unusable carry no share, and a category left without one hands its share to the others (RevaluateByFeature).
    /// </summary>
    public class ProgramEvaluationResult : ConfigBase
    {
        public ProgramEvaluationConfig Config { get; } = new ProgramEvaluationConfig();
        public List<ProgramEvaluationResultItem> Items { get; } = new List<ProgramEvaluationResultItem>();

        public override bool Valid => Items.Any();

        public List<(ProgramEvaluationResultItem, ProgramEvaluationConfigItem)> ItemPears => Items.Zip(Config.Items, (r, c) => (r, c)).ToList();

        public List<(ProgramEvaluationResultItem, ProgramEvaluationConfigItem, double)> GetItemsAndEtc()
            => Items.Zip(Config.Items, (r, c) => (r, c, r.Ratio)).ToList();

        public int TotalScore => (int)Math.Round(Items.Sum(x => x.Score * x.Ratio));

        /// <summary>The category's score out of 100 (0 when none of its items carries a share)</summary>
        public int GetCategoryScore(ProgramEvaluationCategory category)
        {
            var items = ItemPears.Where(x => x.Item2.Category == category).Select(x => x.Item1).ToList();
            var share = items.Sum(x => x.Ratio);
            return share > 0 ? (int)Math.Round(items.Sum(x => x.Score * x.Ratio) / share) : 0;
        }

        /// <summary>Shares the total among the items again, leaving out the features Config.Feature marks as unusable</summary>
        public void RevaluateByFeature()
        {
            var unusable = Config.Feature.UnusableFeatures;
            var counted = ItemPears.Where(x => x.Item2.Feature == null || unusable.Contains(x.Item2.Feature.Value).Not()).ToList();
            var weights = counted.GroupBy(x => x.Item2.Category).ToDictionary(g => g.Key, g => g.Sum(x => x.Item2.Weight));
            var categoryShare = 1.0 / Math.Max(1, weights.Count(x => x.Value > 0));
            foreach (var x in ItemPears)
            {
                x.Item1.Ratio = counted.Contains(x) && weights[x.Item2.Category] > 0 ? categoryShare * x.Item2.Weight / weights[x.Item2.Category] : 0;
            }
        }

        static readonly EnumInfo<ProgramEvaluationFeature> FeatureInfo = new EnumInfo<ProgramEvaluationFeature>(PipeApp.ResStr, nameof(ProgramEvaluationFeature));

        /// <summary>
        /// Scores a program run: lines, the program lines run; blockSeconds, the time the blocks ran; cycleSeconds, the
        /// run's time.
        /// </summary>
        public static ProgramEvaluationResult Evaluate(IList<string> lines, double blockSeconds, double cycleSeconds)
        {
            var ret = new ProgramEvaluationResult();
            var code = lines.Where(x => x.Trim() != "").ToList();
            if (code.Any().Not())
            {
                return ret;
            }
            var blockRatio = cycleSeconds > 0 ? Math.Min(1, blockSeconds / cycleSeconds) : 0;
            ret.Add(ProgramEvaluationCategory.CycleTime, 1, new ProgramEvaluationText("Time the program blocks run", "プログラム実行時間"), null, new string[0],
                100 * blockRatio, $"{blockSeconds:0} s of {cycleSeconds:0} s");
            ret.AddPattern(ProgramEvaluationCategory.Program, 1, new ProgramEvaluationText("Program end", "プログラム終了"), null, new[] { @"\bM(30|0?2|99)\b" }, code);
            ret.AddPattern(ProgramEvaluationCategory.Program, 1, new ProgramEvaluationText("Work coordinate system", "ワーク座標系"), null, new[] { @"\bG5[4-9]\b" }, code);
            foreach (var feature in FeatureInfo.GetAll().Where(x => FeatureInfo[x].GetValue<bool>("Support")))
            {
                var info = FeatureInfo[feature];
                var name = new ProgramEvaluationText(info.GetName("EN"), info.GetName("JP"));
                ret.AddPattern(ProgramEvaluationCategory.Feature, info.GetValue<double>("Weight"), name, feature,
                    info.GetValue<string[]>("Patterns").Select(x => x.RemoveWPipe()).ToArray(), code);
            }
            var commented = code.Count(x => x.Contains("("));
            ret.Add(ProgramEvaluationCategory.Comment, 1, new ProgramEvaluationText("Lines with a comment", "コメント付きの行"), null, new[] { "(...)" },
                100.0 * commented / code.Count, $"{commented} / {code.Count}");
            ret.RevaluateByFeature();
            return ret;
        }

        void AddPattern(ProgramEvaluationCategory category, double weight, ProgramEvaluationText summary, ProgramEvaluationFeature? feature, string[] patterns, List<string> code)
        {
            var found = code.FirstOrDefault(line => patterns.Any(p => Regex.IsMatch(line, p)));
            Add(category, weight, summary, feature, patterns, found == null ? 0 : 100, found?.Trim() ?? "-");
        }

        void Add(ProgramEvaluationCategory category, double weight, ProgramEvaluationText summary, ProgramEvaluationFeature? feature, string[] keywords, double score, string detail)
        {
            Config.Items.Add(new ProgramEvaluationConfigItem
            {
                Category = category, Summary = summary, Weight = weight, Feature = feature,
                Keywords = keywords.Select(x => new ProgramEvaluationText(x, x)).ToList(),
            });
            Items.Add(new ProgramEvaluationResultItem { Score = score, Detail = detail });
        }

        protected override bool ReadInner(IniBase ini)
        {
            Items.Clear();
            Config.Items.Clear();
            Config.Feature.UnusableFeatures = ini.GetValue("UnusableFeatures", "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)
                .Select(x => (ProgramEvaluationFeature)int.Parse(x)).ToList();
            var count = ini.GetValue("Count", 0);
            for (int i = 0; i < count; i++)
            {
                ini.DoChild($"Item{i}", () =>
                {
                    var feature = ini.GetValue("Feature", -1);
                    Config.Items.Add(new ProgramEvaluationConfigItem
                    {
                        Category = (ProgramEvaluationCategory)ini.GetValue("Category", 0),
                        Summary = new ProgramEvaluationText(ini.GetValue("SummaryEN", ""), ini.GetValue("SummaryJP", "")),
                        Keywords = ini.GetValue("Keywords", "").Split('\t').Where(x => x != "").Select(x => new ProgramEvaluationText(x, x)).ToList(),
                        Weight = ini.GetValue("Weight", 0d),
                        Feature = feature < 0 ? null : (ProgramEvaluationFeature)feature,
                    });
                    Items.Add(new ProgramEvaluationResultItem { Score = ini.GetValue("Score", 0d), Detail = ini.GetValue("Detail", ""), Ratio = ini.GetValue("Ratio", 0d) });
                });
            }
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("UnusableFeatures", string.Join(",", Config.Feature.UnusableFeatures.Select(x => (int)x)));
            ini.SetValue("Count", Items.Count);
            ItemPears.ForEach((i, x) => ini.DoChild($"Item{i}", () =>
            {
                ini.SetValue("Category", (int)x.Item2.Category);
                ini.SetValue("SummaryEN", x.Item2.Summary.EN);
                ini.SetValue("SummaryJP", x.Item2.Summary.JP);
                ini.SetValue("Keywords", string.Join("\t", x.Item2.Keywords.Select(k => k.EN)));
                ini.SetValue("Weight", x.Item2.Weight);
                ini.SetValue("Feature", x.Item2.Feature == null ? -1 : (int)x.Item2.Feature.Value);
                ini.SetValue("Score", x.Item1.Score);
                ini.SetValue("Detail", x.Item1.Detail);
                ini.SetValue("Ratio", x.Item1.Ratio);
            }));
            return true;
        }
    }
}

namespace GalleVio.ProgramEvaluations.Configs
{
    /// <summary>The items an evaluation scores, and the machine's feature settings it was scored with</summary>
    public class ProgramEvaluationConfig
    {
        public List<ProgramEvaluationConfigItem> Items { get; } = new List<ProgramEvaluationConfigItem>();
        public ProgramEvaluationFeatureConfigBase Feature { get; } = new ProgramEvaluationFeatureConfigBase();
    }

    /// <summary>A machine's feature settings for a process: the welding features confirmed as not usable on it</summary>
    public class ProgramEvaluationFeatureConfigBase
    {
        public List<ProgramEvaluationFeature> UnusableFeatures { get; set; } = new List<ProgramEvaluationFeature>();

        public void CopyFrom(ProgramEvaluationFeatureConfigBase src) => UnusableFeatures = (src?.UnusableFeatures ?? new List<ProgramEvaluationFeature>()).ToList();
    }
}
