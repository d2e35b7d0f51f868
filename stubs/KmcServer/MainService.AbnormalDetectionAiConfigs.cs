// Stand-in for the server's keeping of an AI learning's settings: the learning and search settings the wizard sent with
// it (StartAiLearning), as the settings' own text in ai_learning_configs/<Id>.learning.ini and <Id>.search.ini. A learning's
// record carries them; its result's settings are the stored ones, and an update of the result stores its wave matching.
using System.IO;
using GalleVio.Ai;

namespace KmcServer
{
    public partial class MainService
    {
        string AiConfigPath(string id, string kind) => Path.Combine(Store.Dir, "ai_learning_configs", $"{id}.{kind}.ini");

        void StoreAiLearningConfigs(string id, byte[] learning, byte[] search)
        {
            Directory.CreateDirectory(Path.Combine(Store.Dir, "ai_learning_configs"));
            File.WriteAllBytes(AiConfigPath(id, "learning"), learning);
            File.WriteAllBytes(AiConfigPath(id, "search"), search);
        }

        /// <summary>The stored settings on the learning's record (none where the learning has none)</summary>
        void ReadAiLearningConfigs(LearningResultInfo info)
        {
            if (File.Exists(AiConfigPath(info.Id, "learning"))) { info.LearningConfigBytes = File.ReadAllBytes(AiConfigPath(info.Id, "learning")); }
            if (File.Exists(AiConfigPath(info.Id, "search"))) { info.SearchConfigBytes = File.ReadAllBytes(AiConfigPath(info.Id, "search")); }
        }

        /// <summary>The result's settings from its record's (its items' labels are those of ai_learning_items.csv)</summary>
        static void CopyAiLearningConfig(LearningResult result)
        {
            if (result.Info.LearningConfigBytes.Length == 0) { return; }
            result.Config.CopyFrom(result.Info.GetLearningConfig());
            result.Config.OkItemKeys.Clear();
            result.Config.NgItemKeys.Clear();
        }

        /// <summary>Stores the result's wave matching in its learning's settings (where it has one, or it is turned on)</summary>
        void StoreAiWaveMatching(LearningResult result)
        {
            var stored = new LearningResultInfo { Id = result.Info.Id };
            ReadAiLearningConfigs(stored);
            if (stored.LearningConfigBytes.Length == 0 && !result.Config.WaveMatching.Enabled) { return; }
            var config = stored.GetLearningConfig();
            config.WaveMatching.CopyFrom(result.Config.WaveMatching);
            Directory.CreateDirectory(Path.Combine(Store.Dir, "ai_learning_configs"));
            File.WriteAllBytes(AiConfigPath(result.Info.Id, "learning"), config.ToConfigBytes());
        }
    }
}
