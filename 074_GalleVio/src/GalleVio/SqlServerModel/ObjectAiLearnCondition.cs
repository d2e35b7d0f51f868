using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// How an object-detection AI project learns: the model, its tags, epochs, batch size, the
    /// share of images used for training, shuffling and brightness augmentation.
    /// </summary>
    public class ObjectAiLearnCondition : ConfigBase
    {
        public ObjectAiLearnModelType Model { get; set; }
        public List<string> Tags { get; set; } = new List<string>();
        public int EpochNum { get; set; } = 100;
        public int BatchSize { get; set; } = 16;
        /// <summary>Share of the images used for training, in percent; the rest validate</summary>
        public int TrainDataRatio { get; set; } = 80;
        public bool UseShuffle { get; set; } = true;
        public bool UseBrightness { get; set; }
        public bool IsLearnStarted { get; set; }

        public void AddTag(string tag)
        {
            if (!Tags.Contains(tag)) Tags.Add(tag);
        }

        public void RemoveTag(string tag) => Tags.Remove(tag);

        private IniFlow<ObjectAiLearnCondition> Flow
        {
            get
            {
                var flow = new IniFlow<ObjectAiLearnCondition>(this);
                flow.Add(x => x.Model, default(ObjectAiLearnModelType));
                flow.Add(x => x.Tags, new List<string>());
                flow.Add(x => x.EpochNum, 100);
                flow.Add(x => x.BatchSize, 16);
                flow.Add(x => x.TrainDataRatio, 80);
                flow.Add(x => x.UseShuffle, true);
                flow.Add(x => x.UseBrightness, false);
                flow.Add(x => x.IsLearnStarted, false);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
