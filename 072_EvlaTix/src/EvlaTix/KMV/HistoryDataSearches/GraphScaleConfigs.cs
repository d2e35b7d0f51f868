/*
 * Stores manual X and Y graph axis scales per search condition, in two dictionaries that are read
 * from and written to an ini through an IniFlow. A scale can only be stored when CreateKey derives
 * a key from the condition. The getters return null when there is no key, and a new auto-scale
 * config when no entry exists. The setters remove the entry for auto scale and store a clone for a
 * manual scale, so only manual scales are persisted.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMV.HistoryDataSearches
{
    public class GraphScaleConfigs : ConfigBase
    {
        Dictionary<string, GraphScaleConfig> Xs { get; } = new Dictionary<string, GraphScaleConfig>();
        Dictionary<string, GraphScaleConfig> Ys { get; } = new Dictionary<string, GraphScaleConfig>();

        /// <summary>
        /// A new IniFlow is built on each access, registering both dictionaries under the names
        /// "Xs" and "Ys", so reading and writing use the same layout.
        /// </summary>
        IniFlow<GraphScaleConfigs> Flow
        {
            get
            {
                var f = new IniFlow<GraphScaleConfigs>(this);
                f.AddConfigDictionary(Xs, nameof(Xs));
                f.AddConfigDictionary(Ys, nameof(Ys));
                return f;
            }
        }
        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public GraphScaleConfig GetX(ConfigBase searchConfig)
        {
            var key = CreateKey(searchConfig);
            if (key.IsNullOrEmpty())
            {
                return null;
            }
            // A missing entry gives a new auto-scale object that is not added to Xs, so changing
            // it does not change what is stored.
            var v = Xs.ValueOrDefault(key);
            if (v is null)
            {
                v = new GraphScaleConfig { IsAutoScale = true };
            }
            return v;
        }

        public void SetX(ConfigBase searchConfig, GraphScaleConfig scaleConfig)
        {
            var key = CreateKey(searchConfig);
            if (key.IsNullOrEmpty())
            {
                return;
            }
            // Auto scale is the default GetX returns, so it is stored as "no entry". A clone is
            // stored so the caller's object can change later without touching the saved value.
            if (scaleConfig.IsAutoScale)
            {
                Xs.Remove(key);
            }
            else
            {
                // Adding to an existing key overwrites it, so each condition key keeps one X
                // scale.
                Xs[key] = scaleConfig.Clone();
            }
        }

        public GraphScaleConfig GetY(ConfigBase searchConfig)
        {
            var key = CreateKey(searchConfig);
            if (key.IsNullOrEmpty())
            {
                return null;
            }
            // Same as GetX, for the Y dictionary.
            var v = Ys.ValueOrDefault(key);
            if (v is null)
            {
                v = new GraphScaleConfig { IsAutoScale = true };
            }
            return v;
        }

        public void SetY(ConfigBase searchConfig, GraphScaleConfig scaleConfig)
        {
            var key = CreateKey(searchConfig);
            if (key.IsNullOrEmpty())
            {
                return;
            }
            // Same rule as SetX: auto scale deletes the Y entry, and a manual scale stores a
            // clone.
            if (scaleConfig.IsAutoScale)
            {
                Ys.Remove(key);
            }
            else
            {
                Ys[key] = scaleConfig.Clone();
            }
        }

        /// <summary>
        /// マシンと分類の組み合わせのみの条件指定時にコンフィグのキーを作る
        /// </summary>
        /// <param name="config"></param>
        /// <returns></returns>
        private string CreateKey(ConfigBase config)
        {
            // A key needs the learning result name filter on, plus a first selected machine id and
            // a first learning result name. Other selections are ignored. For machine "M1" and
            // result "R1", the key is the MessageType.AiAlarm text followed by ":M1:R1". Any other
            // condition type gives "".
            if (config is AiAlarmSearchCondition aiAlarmCondition)
            {
                if (aiAlarmCondition.LearningResultNameFilterEnabled.Not())
                {
                    return "";
                }
                var mcId = aiAlarmCondition.SelectedMcIdList?.FirstOrDefault();
                if (mcId is null)
                {
                    return "";
                }
                var learningResult = aiAlarmCondition.SelectedLearningResultNameList?.FirstOrDefault();
                if (learningResult is null)
                {
                    return "";
                }
                return $"{MessageType.AiAlarm}:{mcId}:{learningResult}";
            }

            return "";
        }
    }
}
