/*
 * Holds display settings for one image list entry, such as its name, path, origin and distance
 * flag, plus three per-channel settings created in R, G, B order. Each channel can rescale 0–255
 * values into its own range.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    public class ImageListItemInfo
    {
        public string Name { get; set; }
        public string Path { get; set; }

        /// <summary>
        /// 表示画像のオリジンを示す。
        /// </summary>
        public Point Origin { get; set; }
        /// <summary>
        /// The list is built once in the constructor and wrapped read-only, so it always holds
        /// exactly three channels and the indexes 0–2 used by R, G and B stay valid.
        /// </summary>
        public ReadOnlyCollection<ImageListItemChInfo> Chs { get; private set; }

        public bool DistanceVisible { get; set; }

        public ImageListItemInfo(string name = "", string path = "", Point origin = new Point(), bool distanceVisible = false)
        {
            Name = name;
            Path = path;
            Origin = origin;

            var chs = new List<ImageListItemChInfo>();
            foreach (var ch in new string[] { "R", "G", "B" })
            {
                chs.Add(new ImageListItemChInfo(ch));
            }
            Chs = chs.AsReadOnly();
            DistanceVisible = distanceVisible;
        }

        public ImageListItemChInfo R { get { return Chs[0]; } }
        public ImageListItemChInfo G { get { return Chs[1]; } }
        public ImageListItemChInfo B { get { return Chs[2]; } }
    }

    public class ImageListItemChInfo
    {
        public string Name { get; set; }
        public bool ValueVisible { get; set; }
        public int MinValue { get; set; }
        public int MaxValue { get; set; }

        public ImageListItemChInfo(string name)
        {
            Name = name;
            ValueVisible = true;
            // With the default 0–255 range, ConvertValue returns its input unchanged.
            MinValue = 0;
            MaxValue = 255;
        }

        /// <summary>
        /// Maps a 0–255 value linearly onto MinValue..MaxValue and rounds it. For example, with the
        /// range 100..200, the value 128 becomes 128/255*100+100 ≈ 150.2, which gives 150.
        /// </summary>
        public int ConvertValue(int value)
        {
            return ((value.ToDbl() / 255.0 * (MaxValue - MinValue)) + MinValue).Round(0).ToInt();
        }

    }
}
