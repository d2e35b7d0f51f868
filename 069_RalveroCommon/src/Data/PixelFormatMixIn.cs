/*
 * Converts between GDI+ pixel formats and a bit count per pixel, in both directions.
 */
using System.Drawing.Imaging;

namespace Ralvero.Common.Data;

public static class PixelFormatMixIn
{
    /// <summary>
    /// PixelFormat에 대응하는 픽셀당 비트수를 구합니다.
    /// </summary>
    /// <param name="format"></param>
    /// <returns></returns>
    public static int ToBitCount(this PixelFormat format)
    {
        // All 32-bit and 16-bit variants collapse to one count each; formats not listed here, such
        // as Format4bppIndexed or Format48bppRgb, fall back to 24.
        switch (format)
        {
            case PixelFormat.Format32bppRgb:
            case PixelFormat.Format32bppPArgb:
            case PixelFormat.Format32bppArgb:
                return 32;
            case PixelFormat.Format24bppRgb:
                return 24;
            case PixelFormat.Format16bppRgb555:
            case PixelFormat.Format16bppRgb565:
            case PixelFormat.Format16bppArgb1555:
            case PixelFormat.Format16bppGrayScale:
                return 16;
            case PixelFormat.Format8bppIndexed:
                return 8;
            case PixelFormat.Format1bppIndexed:
                return 1;
            default:
                return 24;
        }
    }

    /// <summary>
    /// 픽셀당 비트수에 대응하는 PixelFormat을 구합니다.
    /// </summary>
    /// <param name="count"></param>
    /// <returns></returns>
    public static PixelFormat FromBitCount(int count)
    {
        // Each count maps back to a single representative format, so round trips are lossy:
        // Format32bppRgb gives 32, which returns as Format32bppArgb, and 16 always becomes
        // Format16bppRgb555. Counts not listed, such as 4, return Format24bppRgb.
        switch (count)
        {
            case 32: return PixelFormat.Format32bppArgb;
            case 24: return PixelFormat.Format24bppRgb;
            case 16: return PixelFormat.Format16bppRgb555;
            case 8: return PixelFormat.Format8bppIndexed;
            case 1: return PixelFormat.Format1bppIndexed;
            default:
                return PixelFormat.Format24bppRgb;
        }
    }
}
