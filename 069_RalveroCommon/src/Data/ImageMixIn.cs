/*
 * Extension methods that turn System.Drawing images into a WPF ImageSource, scale them into a size
 * with their aspect kept, and apply colour transforms. Each colour transform builds a 5x5
 * ColorMatrix and passes it to the private Convert. In that matrix, rows are the input R, G, B and
 * A plus a constant row, and columns are the output R, G, B and A. Convert draws the source
 * through ImageAttributes into a new Bitmap of the same pixel size. Every transform returns a new
 * bitmap owned by the caller and only reads the source image.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Text;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.Data {
    public static class ImageMixIn {
        /// <summary>The bitmap as a WPF image (a frozen copy, usable from any thread)</summary>
        public static System.Windows.Media.ImageSource ToImageSource(this Image bmp) {
            using (var stream = new System.IO.MemoryStream()) {
                // The image is written as PNG so the WPF decoder can read the pixels with alpha
                // kept.
                bmp.Save(stream, ImageFormat.Png);
                // The stream is rewound after writing; otherwise the decoder would start at the
                // end and find no data.
                stream.Position = 0;
                var image = new System.Windows.Media.Imaging.BitmapImage();
                image.BeginInit();
                // OnLoad makes BitmapImage read the whole stream during EndInit. This is needed
                // because the stream is disposed when the using block ends.
                image.CacheOption = System.Windows.Media.Imaging.BitmapCacheOption.OnLoad;
                image.StreamSource = stream;
                image.EndInit();
                // Freezing makes the image read-only, which lets threads other than the creating
                // one use it.
                image.Freeze();
                return image;
            }
        }

        /// <summary>The image drawn into a bitmap of size, as large as it fits with its aspect kept, centred</summary>
        public static Bitmap Zoom(this Image img, Size size) {
            // Each dimension is clamped to at least 1 because Bitmap does not accept zero or
            // negative sizes.
            var ret = new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
            // The smaller scale factor is used so the whole image fits. For example, a 200x100
            // image into a 100x100 target gives rate = min(0.5, 1.0) = 0.5, so it is drawn at
            // 100x50.
            var rate = Math.Min((double)ret.Width / img.Width, (double)ret.Height / img.Height);
            int w = (int)(img.Width * rate), h = (int)(img.Height * rate);
            // Half the leftover space becomes the offset, which centres the image. In the 200x100
            // example it is drawn at (0, 25), leaving untouched bands above and below.
            using (var g = Graphics.FromImage(ret)) g.DrawImage(img, (ret.Width - w) / 2, (ret.Height - h) / 2, w, h);
            return ret;
        }
        #region

        /// <summary>
        /// The three weights add up to about 1.0, so white stays white and greys keep their level.
        /// </summary>
        public static Bitmap ToGrayscale(this Image img) {
            // NTSC信号の標準化でのRGB比で変換
            return img.ToGrayscale(0.298912f, 0.586611f, 0.114478f);
        }


        /// <summary>
        /// 矩形
        /// </summary>
        /// <param name="img"></param>
        /// <returns></returns>
        public static Rectangle GetRect(this Image img) {
            return new Rectangle(0, 0, img.Width, img.Height);
        }

        #endregion


        #region

        /// <summary>
        /// Private helper that every colour transform goes through. The ImageAttributes is disposed
        /// here, but the returned Bitmap belongs to the caller.
        /// </summary>
        private static Bitmap Convert(this Image img, ColorMatrix matrix) {
            using (ImageAttributes ia = new ImageAttributes()) {
            ia.SetColorMatrix(matrix);

            int w = img.Width;
            int h = img.Height;
            Bitmap b = new Bitmap(w, h);
            using (Graphics g = Graphics.FromImage(b)) {
                // Source and destination are both the full image in pixels, so the output has the
                // source's dimensions with the matrix applied to each pixel.
                g.DrawImage(img, new Rectangle(0, 0, w, h), 0, 0, w, h, GraphicsUnit.Pixel, ia);
            }
            return b;
            }
        }


        /// <summary>
        /// グレースケールに変換
        /// </summary>
        public static Bitmap ToGrayscale(this Image img, float rRate, float gRate, float bRate) {
            // Each output channel gets rRate*R + gRate*G + bRate*B, so the three outputs are equal
            // and the pixel becomes grey. The alpha row passes alpha through unchanged.
            ColorMatrix cmxPict = new ColorMatrix(new float[][]{
                new float[]{rRate, rRate, rRate, 0, 0},
                new float[]{gRate, gRate, gRate, 0, 0},
                new float[]{bRate, bRate, bRate, 0, 0},
                new float[]{0,            0,        0,         1, 0},
                new float[]{0,            0,        0,         0, 1}});
            return img.Convert(cmxPict);
        }


        /// <summary>
        /// 反転
        /// </summary>
        public static Bitmap Invert(this Image img) {
            // A new ColorMatrix starts as identity. The -1 diagonal negates each colour and row 4
            // adds 1, so each channel becomes 1 - c; for example R = 0.2 becomes 0.8. Alpha is
            // unchanged.
            ColorMatrix cmxPict = new ColorMatrix();
            cmxPict.Matrix00 = -1;
            cmxPict.Matrix11 = -1;
            cmxPict.Matrix22 = -1;
            cmxPict.Matrix33 = 1;
            cmxPict.Matrix40 = 1;
            cmxPict.Matrix41 = 1;
            cmxPict.Matrix42 = 1;
            cmxPict.Matrix44 = 1;
            return img.Convert(cmxPict);
        }


        /// <summary>
        /// 明暗反転
        /// </summary>
        public static Bitmap InvertBrightness(this Image img) {
            // Each output channel is 1 minus half of each of the other two channels, and its own
            // input is ignored. White (1,1,1) becomes black and black becomes white. Pure red
            // (1,0,0) becomes (1, 0.5, 0.5).
            ColorMatrix cmxPict = new ColorMatrix(new float[][]{
                 new float[]{0, -0.5f, -0.5f, 0, 0},
                 new float[]{-0.5f, 0, -0.5f, 0, 0},
                 new float[]{-0.5f, -0.5f, 0, 0, 0},
                 new float[]{0, 0, 0, 1, 0},
                 new float[]{1, 1, 1, 0, 1}});
            return img.Convert(cmxPict);
        }


        /// <summary>
        /// 色相回転
        /// </summary>
        /// <param name="value">-1～1の範囲で指定</param>
        public static Bitmap RotateH(this Image img, float value) {
            // A negative value is shifted up by whole units: for -0.25, (int)(-1.25) is -1, giving
            // 0.75. A value of 1 or more drops its integer part, so 1.5 becomes 0.5.
            if (value < 0) {
                value -= (int)(value - 1);
            } else if (value >= 1) {
                value -= (int)(value);
            }
            float rr = 0;
            float gg = 0;
            float bb = 0;
            // This chooses which third of the range value lies in. Within each third, two of rr,
            // gg and bb add up to 1 and the remaining one is 0. For example, value 0 gives rr = 1,
            // which is the identity. Value 1/6 gives rr = bb = 0.5, so each output channel is half
            // itself and half another channel.
            switch ((int)(value / (1.0f / 3))) {
                case 0:
                    bb = value / (1.0f / 3);
                    rr = 1 - bb;
                    break;
                case 1:
                    gg = (value - 1.0f / 3) / (1.0f / 3);
                    bb = 1 - gg;
                    break;
                default:
                    rr = (value - 2.0f / 3) / (1.0f / 3);
                    gg = 1 - rr;
                    break;
            }
            // The matrix is circulant: rr weights each channel to itself, and bb and gg send the
            // other two channels in rotation. Because every row sums to 1, greys stay grey.
            ColorMatrix cmxPict = new ColorMatrix(new float[][]{
                new float[]{rr, bb, gg, 0, 0},
                new float[]{gg, rr, bb, 0, 0},
                new float[]{bb, gg, rr, 0, 0},
                new float[]{0,  0, 0, 1, 0},
                new float[]{0,  0, 0, 0, 1}});
            return img.Convert(cmxPict);
        }


        /// <summary>
        /// 彩度変更
        /// </summary>
        /// <param name="valueS">0～1の範囲で指定</param>
        public static Bitmap MulS(this Image img, float valueS) {
            ColorMatrix cmxPict = new ColorMatrix();
            // The luminance weights are 0.3086, 0.6094 and 0.0820. A valueS of 1 leaves the
            // identity. A valueS of 0 makes every output channel 0.3086R + 0.6094G + 0.0820B,
            // which is grey.
            cmxPict.Matrix01 = cmxPict.Matrix02 = (1 - valueS) * 0.3086f;
            cmxPict.Matrix00 = cmxPict.Matrix01 + valueS;
            cmxPict.Matrix10 = cmxPict.Matrix12 = (1 - valueS) * 0.6094f;
            cmxPict.Matrix11 = cmxPict.Matrix10 + valueS;
            cmxPict.Matrix20 = cmxPict.Matrix21 = (1 - valueS) * 0.0820f;
            cmxPict.Matrix22 = cmxPict.Matrix20 + valueS;
            cmxPict.Matrix33 = cmxPict.Matrix44 = 1;
            return img.Convert(cmxPict);
        }


        /// <summary>
        /// 色別の輝度倍率で変更
        /// </summary>
        /// <param name="Img"></param>
        /// <param name="valueR"></param>
        /// <param name="valueG"></param>
        /// <param name="valueB"></param>
        /// <returns></returns>
        public static Bitmap Mul(this Image Img, float valueR, float valueG, float valueB) {
            // Starting from identity, each colour channel is scaled by its own factor. Matrix33 =
            // 1 keeps alpha.
            ColorMatrix cmxPict = new ColorMatrix();
            cmxPict.Matrix00 = valueR;
            cmxPict.Matrix11 = valueG;
            cmxPict.Matrix22 = valueB;
            cmxPict.Matrix33 = 1;
            cmxPict.Matrix44 = 1;
            return Img.Convert(cmxPict);
        }


        /// <summary>
        /// 輝度倍率で変更
        /// </summary>
        /// <param name="img"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        public static Bitmap Mul(this Image img, float value)
        {
            return img.Mul(value, value, value);
        }


        #endregion


        #region

        /// <summary>
        /// 無効表示で描画して輝度倍率をかける
        /// </summary>
        /// <param name="img"></param>
        /// <returns></returns>
        public static Bitmap ToDisabled(this Image img, float coefficient = 1) {
            // The drawn bitmap and its Graphics are handed to dis.Add from Skin.Dispose. The value
            // returned is the separate bitmap that Mul produces. The default coefficient of 1
            // leaves the brightness of the disabled rendering unchanged.
            return Skin.Dispose(dis => {
                var btm = dis.Add(new Bitmap(img.Width, img.Height));
                ControlPaint.DrawImageDisabled(dis.Add(Graphics.FromImage(btm)), img, 0, 0, Color.Black);
                return btm.Mul(coefficient);
            });
        }

        #endregion


        /// <summary>
        /// Cloneしてキャストする
        /// </summary>
        /// <typeparam name="TImage"></typeparam>
        /// <param name="image"></param>
        /// <returns></returns>
        public static TImage CloneAndCast<TImage>(this TImage image) where TImage : Image {
            // The as cast gives null if Clone returns an object that is not a TImage.
            return image.Clone() as TImage;
        }



        public static Graphics ToGraphics(this Bitmap bmp) {
            // The returned Graphics belongs to the caller, who must dispose it.
            return Graphics.FromImage(bmp);
        }
    }
}
