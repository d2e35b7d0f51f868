using System.Collections.Generic;
using EvlaTix.KMLib.Ais;

namespace EvlaTix.AbnormalDetectionAiPlugin.Learnings
{
    class WaveMatchingCalcResult : List<WaveMatchingCalcResultItem>
    {
    }


    class WaveMatchingCalcResultItem
    {
        public LearningItemForViewer LearningItem { get; set; } = new LearningItemForViewer();
        public WaveMatchingResult Result        { get; set; } = new WaveMatchingResult();


        /// <summary>
        /// Both arguments replace the default instances built by the property initializers, so
        /// passing null leaves the property null.
        /// </summary>
        public WaveMatchingCalcResultItem(LearningItemForViewer learningItem, WaveMatchingResult result)
        {
            LearningItem = learningItem;
            Result       = result;
        }
    }
}
