using System;
using System.Linq;

namespace EvlaTix.KMV.Enums
{
    /// <summary>The result images of an image judgement: quality, difference and temperature</summary>
    public enum ImageJudgeFileType
    {
        Hinshitsu,
        Delta,
        Ondo,
    }

    public static class ImageJudgeFileTypeMixIn
    {
        public static ImageJudgeFileType[] GetAll() => (ImageJudgeFileType[])Enum.GetValues(typeof(ImageJudgeFileType));

        public static string Name(this ImageJudgeFileType type) => type.ToString();

        /// <summary>The judgement whose image this is: quality for Pp, difference for Ssp, temperature for Bsp</summary>
        public static EvlaTix.KMLL.Configs.ImageJudgeType ImageJudgeType(this ImageJudgeFileType type) =>
            type == ImageJudgeFileType.Hinshitsu ? EvlaTix.KMLL.Configs.ImageJudgeType.Pp
            : type == ImageJudgeFileType.Delta ? EvlaTix.KMLL.Configs.ImageJudgeType.Ssp : EvlaTix.KMLL.Configs.ImageJudgeType.Bsp;

        /// <summary>The image type a judgement file's name tells (its name holds the type's name)</summary>
        public static (bool, ImageJudgeFileType) FromFileName(string fileName)
        {
            var types = Enum.GetValues(typeof(ImageJudgeFileType)).Cast<ImageJudgeFileType>();
            foreach (var t in types)
            {
                if ((fileName ?? "").IndexOf(t.ToString(), StringComparison.OrdinalIgnoreCase) >= 0) return (true, t);
            }
            return (false, default);
        }
    }
}
