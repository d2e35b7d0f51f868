using System.Collections.Generic;
using System.Data.Linq.Mapping;
using System.Drawing;
using System.Linq;
using System.Runtime.Serialization;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLL.Configs;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// An image anomaly AI config (row of the ImageAiAlarmConfigs table, whose columns its query-builder map
    /// ImageAiAlarmConfigsTable.cs names): the camera's photos learned on the server, the area cut from them,
    /// the photos grouped as normal (OK) and abnormal (NG), the learning's parameters and its state.
    /// </summary>
    [Table(Name = "ImageAiAlarmConfigs")]
    public partial class ImageAiAlarmConfig : ImageJudgeConfigBase
    {
        public ImageAiAlarmLeanState State { get; set; } = ImageAiAlarmLeanState.None;
        public List<string> PhotoIds { get; set; } = new List<string>();
        public Rectangle AreaRect { get; set; }
        public List<string> OkPhotoIds { get; set; } = new List<string>();
        public List<string> NgPhotoIds { get; set; } = new List<string>();
        /// <summary>The share in percent of each photo's patches sampled for learning</summary>
        public double SamplingPer { get; set; } = 10;
        public Range<double> SamplingPerRange => new Range<double>(1, 100);
        /// <summary>The image size's attenuation: the photo is learned at 1/SizeAttenuation of its size</summary>
        public int SizeAttenuation { get; set; } = 1;
        public List<int> SizeAttenuations => new List<int> { 1, 2, 4, 8 };
        public string GetSizeAttenuationStr(int size) => "1/" + size;
        /// <summary>The size attenuation as the config's details show it</summary>
        public string SizeAttenuationStr => GetSizeAttenuationStr(SizeAttenuation);
        /// <summary>The share in percent of the OK photos learned (the rest is inferred to check the learning)</summary>
        public double LearningRatio { get; set; } = 80;
        public double PixelAnomalyThreshold { get; set; }
        public double AbnormalPixelCountThreshold { get; set; }
        public bool InferOnEdge { get; set; }

        public override ImageJudgeType ImageJudgeType => ImageJudgeType.AiAlarm;
        public override void ResetState() => State = ImageAiAlarmLeanState.None;
        /// <summary>The learning's state as the configs list shows it (none yet: empty, as its enum's name)</summary>
        public override string StateText => State == ImageAiAlarmLeanState.None ? "" : State.ToString();

        public void ValidatePhotoIds()
        {
            if (PhotoIds.IsNullOrEmpty()) PipeApp.ThrowException(ResStr(nameof(ImageAiAlarmConfig), 1));
        }

        /// <summary>At least one photo is grouped as OK (normal), learning needs it</summary>
        public void ValidateOkNgPhotoIds()
        {
            if (OkPhotoIds.IsNullOrEmpty()) PipeApp.ThrowException(ResStr(nameof(ImageAiAlarmConfig), 2));
        }

        public override void Validate()
        {
            base.Validate();
            SamplingPer = SamplingPerRange.ValidateValue(SamplingPer);
            if (!SizeAttenuations.Contains(SizeAttenuation)) SizeAttenuation = SizeAttenuations.First();
        }

        public override void ValidateAll()
        {
            base.ValidateAll();
            ValidatePhotoIds();
            ValidateOkNgPhotoIds();
        }
    }
}
