using System.Collections.Generic;
using System.Data.Linq.Mapping;
using System.Drawing;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLL.Configs;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// A chip-detection judge config (row of the ChipDetectionConfigs table, whose columns its query-builder
    /// map App_TalvoLin2ndService_AlchemySharp_TableDefs_cs.cs names): a base photo (no chips) and a test
    /// photo, the area, the edge thresholds, the mesh division and the thresholds in percent.
    /// </summary>
    [Table(Name = "ChipDetectionConfigs")]
    public partial class ChipDetectionConfig : ImageJudgeConfigBase
    {
        public string BasePhotoId { get; set; } = "";
        public string TestPhotoId { get; set; } = "";
        public Rectangle AreaRect { get; set; }
        public int EdgeThreshold1 { get; set; } = 50;
        public int EdgeThreshold2 { get; set; } = 150;
        public Range<int> EdgeThresholdRange => new Range<int>(0, 500);
        public int Division { get; set; } = 8;
        public Range<int> DivisionRange => new Range<int>(1, 50);
        public int ChipThresholdPer { get; set; } = 30;
        public int MeshThresholdPer { get; set; } = 30;
        public Range<int> PerRange => new Range<int>(0, 100);
        /// <summary>The base photo's edge pixels in each mesh, as the last analysis counted them</summary>
        public List<int> BaseEdgeCounts { get; set; } = new List<int>();

        public override ImageJudgeType ImageJudgeType => ImageJudgeType.ChipDetection;

        public void ValidateBasePhotoId()
        {
            if (BasePhotoId.IsNullOrEmpty()) PipeApp.ThrowException(ResStr(nameof(ChipDetectionConfig), 1));
        }

        public void ValidateTestPhotoId()
        {
            if (TestPhotoId.IsNullOrEmpty()) PipeApp.ThrowException(ResStr(nameof(ChipDetectionConfig), 2));
        }

        public override void ValidateAll()
        {
            base.ValidateAll();
            ValidateBasePhotoId();
            ValidateTestPhotoId();
        }
    }
}
