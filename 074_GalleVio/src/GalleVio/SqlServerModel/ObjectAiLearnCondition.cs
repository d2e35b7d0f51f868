using System.Collections.Generic;
using System.Linq;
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
        public List<ObjectAiLearnTagInfo> Tags { get; set; } = new List<ObjectAiLearnTagInfo>();
        public int EpochNum { get; set; } = 100;
        public int BatchSize { get; set; } = 16;
        /// <summary>Share of the images used for training (0.8: the first 80 %); the rest validate</summary>
        public double TrainDataRatio { get; set; } = 0.8;
        public bool UseShuffle { get; set; } = true;
        /// <summary>Brightness is learned as a tag of its own, kept first in Tags</summary>
        public bool UseBrightness
        {
            get => Tags.Any(x => x.TagType.IsBright());
            set
            {
                if (value == UseBrightness) return;
                if (value) Tags.Insert(0, BrightTag);
                else Tags.RemoveAll(x => x.TagType.IsBright());
            }
        }

        /// <summary>The brightness tag (a new one while brightness is not used)</summary>
        public ObjectAiLearnTagInfo BrightTag => Tags.FirstOrDefault(x => x.TagType.IsBright()) ?? new ObjectAiLearnTagInfo { Name = "Brightness", TagType = ObjectAiLearnTagType.Bright };
        public bool IsLearnStarted { get; set; }

        public Range<double> TrainDataRatioRange => new Range<double>(0.01, 0.99);
        public Range<int> EpochNumRange => new Range<int>(1, 1000);
        public Range<int> BatchSizeRange => new Range<int>(1, 256);

        /// <summary>How many of the annotated images train (the rest validate): 0.8 of 10 is 8</summary>
        public int CalcTrainCount(int annotatedCount) => (int)(annotatedCount * (decimal)TrainDataRatio);

        public ObjectAiLearnTagInfo AddTag(string name)
        {
            var tag = new ObjectAiLearnTagInfo { Name = name };
            Tags.Add(tag);
            return tag;
        }

        public void RemoveTag(ObjectAiLearnTagInfo tag) => Tags.Remove(tag);

        /// <summary>Moves a tag by offset places, never before the brightness tag nor past the end</summary>
        public void MoveTag(ObjectAiLearnTagInfo tag, int offset)
        {
            var index = Tags.IndexOf(tag);
            var to = (index + offset).ToBetween(UseBrightness ? 1 : 0, Tags.Count - 1);
            if (index < 0 || to == index) return;
            Tags.RemoveAt(index);
            Tags.Insert(to, tag);
        }

        /// <summary>Each tag needs a name of its own</summary>
        public void CheckValidate()
        {
            if (Tags.Any(x => x.Name.IsNullOrWhiteSpace()) || Tags.Select(x => x.Name).Distinct().Count() != Tags.Count)
                Ralvero.Common.Data.Err.Common.ThrowException(PipeApp.ResStr.Get(nameof(ObjectAiLearnProjectConfig), 1));
        }

        private IniFlow<ObjectAiLearnCondition> Flow
        {
            get
            {
                var flow = new IniFlow<ObjectAiLearnCondition>(this);
                flow.Add(x => x.Model, default(ObjectAiLearnModelType));
                flow.Add(x => x.Tags, new List<ObjectAiLearnTagInfo>());
                flow.Add(x => x.EpochNum, 100);
                flow.Add(x => x.BatchSize, 16);
                flow.Add(x => x.TrainDataRatio, 0.8);
                flow.Add(x => x.UseShuffle, true);
                flow.Add(x => x.IsLearnStarted, false);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
