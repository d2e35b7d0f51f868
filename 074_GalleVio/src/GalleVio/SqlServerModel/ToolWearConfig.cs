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
    /// A tool-wear judge config (row of the ToolWearConfigs table, whose columns its query-builder map
    /// App_TalvoLin2ndService_AlchemySharp_TableDefs_cs.cs names): a tool's photo, the area inside the
    /// points, its binarization threshold (-1: not set yet) and the worn-pixel count judged.
    /// </summary>
    [Table(Name = "ToolWearConfigs")]
    public partial class ToolWearConfig : ImageJudgeConfigBase
    {
        public string ToolName { get; set; } = "";
        public string PhotoId { get; set; } = "";
        public int BinarizationThreshold { get; set; } = -1;
        public int PixelThreshold { get; set; } = 100;
        public Range<int> PixelThresholdRage => new Range<int>(0, 10000000);

        /// <summary>The area's points, stored as "x,y;x,y;…"</summary>
        public string AreaPtsStr { get; set; } = "";

        [IgnoreDataMember]
        public List<Point> AreaPts
        {
            get => AreaPtsStr.IsNullOrEmpty() ? new List<Point>()
                : AreaPtsStr.Split(';').Select(x => x.Split(',')).Select(x => new Point(int.Parse(x[0]), int.Parse(x[1]))).ToList();
            set => AreaPtsStr = string.Join(";", value.Select(x => x.X + "," + x.Y));
        }

        public override ImageJudgeType ImageJudgeType => ImageJudgeType.ToolWear;

        public void ValidatePhotoId()
        {
            if (PhotoId.IsNullOrEmpty()) PipeApp.ThrowException(ResStr(nameof(ToolWearConfig), 1));
        }

        public override void Validate()
        {
            base.Validate();
            PixelThreshold = PixelThresholdRage.ValidateValue(PixelThreshold);
        }

        public override void ValidateAll()
        {
            base.ValidateAll();
            ValidatePhotoId();
        }
    }
}
