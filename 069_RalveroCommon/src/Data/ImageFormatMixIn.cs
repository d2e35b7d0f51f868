/*
 * Maps a file extension, or the extension of a path, to the matching System.Drawing ImageFormat.
 * It returns null for null input or an extension it does not recognise. FromPath pulls the
 * extension out of the path and hands it to FromExtension, which holds the one lookup table.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using Ralvero.Common.Data;

namespace Ralvero.Common.Data {
    public static class ImageFormatMixIn {
        #region ImageFormat

        public static ImageFormat FromExtension(string ext) {
            if (ext == null) { return null; } else {
                // Spaces and dots are trimmed from both ends and the text is upper-cased, so
                // ".png", "png " and "PNG" all match "PNG". JPG and JPEG map to the same format,
                // and any spelling not listed, such as "TIF", falls through to null.
                switch (ext.Trim(new char[] { ' ', '.' }).ToUpper()) {
                    case "BMP":
                        return ImageFormat.Bmp;
                    case "GIF":
                        return ImageFormat.Gif;
                    case "JPG":
                    case "JPEG":
                        return ImageFormat.Jpeg;
                    case "PNG":
                        return ImageFormat.Png;
                    case "TIFF":
                        return ImageFormat.Tiff;
                    case "EMF":
                        return ImageFormat.Emf;
                    case "EXIF":
                        return ImageFormat.Exif;
                    case "ICO":
                        return ImageFormat.Icon;
                    case "WMF":
                        return ImageFormat.Wmf;
                    default:
                        return null;
                }
            }
        }


        /// <summary>
        /// パスの拡張子で判定
        /// </summary>
        /// <param name="path"></param>
        /// <returns></returns>
        public static ImageFormat FromPath(string path) {
            if (path == null) { return null; } else {
                // Path.GetExtension returns "" for a path with no extension, and FromExtension
                // maps that to null.
                return FromExtension(Path.GetExtension(path));
            }
        }

        #endregion
    }
}
