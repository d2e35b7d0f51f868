/*
 * Extension methods over bytes and byte arrays: gzip compression and decompression through
 * Ionic.Zlib streams, image loading, text decoding, MD5 and SHA-256 hex digests, bounds-checked
 * integer reads, and widening and TimeSpan conversions of a single byte. The stream-based methods
 * run inside Skin.Dispose, register each stream with the dis helper and return the lambda's value.
 * The integer and text readers return a default or empty value instead of throwing when the array
 * is null or the index is out of range, so callers cannot tell a stored zero from a failed read.
 * ToConfig hands the bytes to ConfigBase.FromConfigBytes.
 */
using Ralvero.Common;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace Ralvero.Common.Data
{
    public static class ByteMixIn
    {
        /// <summary>
        /// Uses Ionic.Zlib's default level; a null array gives null.
        /// </summary>
        public static byte[] Compress(this byte[] bytes)
        {
            return bytes.Compress(Ionic.Zlib.CompressionLevel.Default);
        }
        public static byte[] Compress(this byte[] bytes, Ionic.Zlib.CompressionLevel compressionLevel)
        {
            return Skin.Dispose(dis =>
            {
                if (bytes == null)
                {
                    return null;
                }

                var inmem = dis.Add(new MemoryStream());

                // leaveOpen is true, so disposing the gzip stream below finishes the compressed
                // output without closing inmem, whose contents are still read afterwards.
                var stream = dis.Add(new Ionic.Zlib.GZipStream(inmem, Ionic.Zlib.CompressionMode.Compress, compressionLevel, true));
                stream.Write(bytes, 0, bytes.Length);
                stream.Flush();
                // Disposing the gzip stream writes its remaining compressed data and trailer into
                // inmem; reading inmem before this would return truncated output.
                stream.Dispose();

                inmem.Flush();
                var cnv = inmem.ToArray();
                inmem.Dispose();
                return cnv;
            });
        }
        public static byte[] Decompress(this byte[] bytes)
        {
            return Skin.Dispose(dis =>
            {
                if (bytes == null)
                {
                    return null;
                }

                var input = dis.Add(new MemoryStream(bytes));
                var output = dis.Add(new MemoryStream());
                var stream = dis.Add(new Ionic.Zlib.GZipStream(input, Ionic.Zlib.CompressionMode.Decompress));

                // Decompressed data is copied out in chunks of up to 1,000,000 bytes until Read
                // returns 0, so the output length need not be known in advance.
                byte[] temp = new byte[1000000];
                while (true)
                {
                    var readLen = stream.Read(temp, 0, temp.Length);
                    if (readLen <= 0)
                    {
                        break;
                    }

                    output.Write(temp, 0, readLen);
                }

                stream.Dispose();
                input.Dispose();
                return output.ToArray();
            });
        }
        /// <summary>
        /// The caller must know the exact decompressed length. A single Read call must return
        /// exactly destSize bytes, otherwise an Exception is thrown. For example, destSize 100 with
        /// data that decompresses to 80 bytes throws, while data longer than destSize returns only
        /// the first destSize bytes without error.
        /// </summary>
        public static byte[] Decompress(this byte[] bytes, int destSize)
        {
            return Skin.Dispose(dis =>
            {
                if (bytes == null)
                {
                    return null;
                }

                var input = dis.Add(new MemoryStream(bytes));
                var stream = dis.Add(new Ionic.Zlib.GZipStream(input, Ionic.Zlib.CompressionMode.Decompress));
                var output = new byte[destSize];
                if (stream.Read(output, 0, output.Length) != destSize)
                {
                    throw new Exception("Decompress size error");
                }
                stream.Dispose();
                input.Dispose();
                return output;
            });
        }

        public static Bitmap? ToBitmap(this IEnumerable<byte> bytes)
        {
#pragma warning disable CS8600, CS8625 // Null リテラルまたは Null 許容値からの変換

            Bitmap image = null;
            // An argument that is already a byte[] is used directly; any other sequence is copied
            // once with ToArray.
            byte[] array = bytes as byte[];
            if (array == null)
            {
                array = bytes.ToArray();
            }

            var ms = new MemoryStream(array);
            {
                image = new Bitmap(ms);

                // A bitmap built on a stream needs that stream for its whole life, so ms is
                // left open here. Copying into a new Bitmap detaches the
                // returned image from ms; the original is disposed after the copy. Other formats
                // are returned still bound to the open stream.
                if (image.RawFormat.Equals(ImageFormat.Jpeg) &&
                    image.PixelFormat == PixelFormat.Format24bppRgb)
                {
                    image.DisposeAfter(() => image = new Bitmap(image));
                }

                return image;
            }
#pragma warning restore CS8600, CS8625 // Null リテラルまたは Null 許容値からの変換
        }

        /// <summary>
        /// Decodes as UTF-8; null gives null.
        /// </summary>
        public static string DecodeToStr(this byte[] bytes)
        {
            return bytes.DecodeToStr(Encoding.UTF8);
        }

        public static string DecodeToStr(this byte[] bytes, Encoding encoding)
        {
            if (bytes == null)
            {
                return null;
            }

            return encoding.GetString(bytes);
        }

        /// <summary>
        /// Null bytes give null, and an index below 0 or past LastIndex() gives an empty string.
        /// The count is passed through ToBetween with bounds 0 and the number of bytes from index
        /// to the end, so with 10 bytes and index 7 the upper bound is 3.
        /// </summary>
        public static string DecodeToStr(this byte[] bytes, Encoding encoding, int index, int count)
        {
            if (bytes == null)
            {
                return null;
            }

            if (index < 0)
            {
                return "";
            }
            if (index > bytes.LastIndex())
            {
                return "";
            }

            count = count.ToBetween(0, bytes.Length - index);
            return encoding.GetString(bytes, index, count);
        }

        /// <summary>
        /// The whole sequence is materialized with ToArray and hashed, and ToHexStr turns the
        /// digest into text; the using block releases the hash object.
        /// </summary>
        public static string ToMd5Str(this IEnumerable<byte> bytes)
        {
            using (var crypt = MD5.Create())
            {
                var hash = crypt.ComputeHash(bytes.ToArray());
                return hash.ToHexStr();
            }
        }

        /// <summary>
        /// Same as ToMd5Str but with SHA-256, which yields a 32-byte digest.
        /// </summary>
        public static string ToSha256Str(this IEnumerable<byte> bytes)
        {
            using (var crypt = SHA256.Create())
            {
                var hash = crypt.ComputeHash(bytes.ToArray());
                return hash.ToHexStr();
            }
        }

        public static int ToInt32(this byte[] bytes)
        {
            return bytes.ToInt32(0, 0);
        }
        public static int ToInt32(this byte[] bytes, int startIndex)
        {
            return bytes.ToInt32(startIndex, 0);
        }
        /// <summary>
        /// Four bytes are read from startIndex in the machine's byte order, as BitConverter does.
        /// Null input, a negative index, or an index leaving fewer than four bytes returns
        /// defaultValue; with a 6-byte array the last accepted startIndex is 2. The shorter
        /// overloads use index 0 and default 0.
        /// </summary>
        public static int ToInt32(this byte[] bytes, int startIndex, int defaultValue)
        {
            if (bytes == null)
            {
                return defaultValue;
            }

            if (startIndex < 0)
            {
                return defaultValue;
            }

            if (startIndex > bytes.Length - 4)
            {
                return defaultValue;
            }

            return BitConverter.ToInt32(bytes, startIndex);
        }
        public static uint ToUInt32(this byte[] bytes)
        {
            return bytes.ToUInt32(0, 0);
        }
        public static uint ToUInt32(this byte[] bytes, int startIndex)
        {
            return bytes.ToUInt32(startIndex, 0);
        }
        /// <summary>
        /// Same checks as ToInt32, reading the four bytes as unsigned.
        /// </summary>
        public static uint ToUInt32(this byte[] bytes, int startIndex, uint defaultValue)
        {
            if (bytes == null)
            {
                return defaultValue;
            }

            if (startIndex < 0)
            {
                return defaultValue;
            }

            if (startIndex > bytes.Length - 4)
            {
                return defaultValue;
            }

            return BitConverter.ToUInt32(bytes, startIndex);
        }

        public static short ToInt16(this byte[] bytes)
        {
            return bytes.ToInt16(0, 0);
        }
        public static short ToInt16(this byte[] bytes, int startIndex)
        {
            return bytes.ToInt16(startIndex, 0);
        }
        /// <summary>
        /// Needs two bytes from startIndex, so a 3-byte array accepts startIndex 0 or 1; anything
        /// else returns defaultValue.
        /// </summary>
        public static short ToInt16(this byte[] bytes, int startIndex, short defaultValue)
        {
            if (bytes == null)
            {
                return defaultValue;
            }

            if (startIndex < 0)
            {
                return defaultValue;
            }

            if (startIndex > bytes.Length - 2)
            {
                return defaultValue;
            }

            return BitConverter.ToInt16(bytes, startIndex);
        }

        public static ushort ToUInt16(this byte[] bytes)
        {
            return bytes.ToUInt16(0, 0);
        }
        public static ushort ToUInt16(this byte[] bytes, int startIndex)
        {
            return bytes.ToUInt16(startIndex, 0);
        }
        /// <summary>
        /// Unsigned counterpart of ToInt16 with the same two-byte bounds.
        /// </summary>
        public static ushort ToUInt16(this byte[] bytes, int startIndex, ushort defaultValue)
        {
            if (bytes == null)
            {
                return defaultValue;
            }

            if (startIndex < 0)
            {
                return defaultValue;
            }

            if (startIndex > bytes.Length - 2)
            {
                return defaultValue;
            }

            return BitConverter.ToUInt16(bytes, startIndex);
        }


        /// <summary>
        /// Creates a fresh TConfig through its parameterless constructor and fills it with
        /// FromConfigBytes, which calls Err.Common.ThrowException when reading the bytes fails.
        /// </summary>
        public static TConfig ToConfig<TConfig>(this byte[] bytes) where TConfig : ConfigBase, new()
        {
            var config = new TConfig();
            config.FromConfigBytes(bytes);
            return config;
        }

        /// <summary>
        /// These conversions are implicit widenings, so any byte from 0 to 255 maps to the same
        /// number.
        /// </summary>
        public static double ToDbl(this byte value)
        {
            return value;
        }
        public static float ToFloat(this byte value)
        {
            return value;
        }
        public static long ToLong(this byte value)
        {
            return value;
        }
        public static int ToInt(this byte value)
        {
            return value;
        }
        public static short ToShort(this byte value)
        {
            return value;
        }
        public static bool IsEven(this byte value)
        {
            return value % 2 == 0;
        }
        public static bool IsOdd(this byte value)
        {
            return !value.IsEven();
        }

        public static TimeSpan Sec(this byte value)
        {
            return TimeSpan.FromSeconds(value);
        }
        public static TimeSpan Minute(this byte value)
        {
            return TimeSpan.FromMinutes(value);
        }
        public static TimeSpan Hour(this byte value)
        {
            return TimeSpan.FromHours(value);
        }
        public static TimeSpan MSec(this byte value)
        {
            return TimeSpan.FromMilliseconds(value);
        }
        public static TimeSpan Day(this byte value)
        {
            return TimeSpan.FromDays(value);
        }
        /// <summary>
        /// Week counts 7 days per unit, so 2 gives 14 days. Year counts a flat 365 days per unit
        /// with no leap days; 255 years is 93,075 days, well within int.
        /// </summary>
        public static TimeSpan Week(this byte value)
        {
            return TimeSpan.FromDays(value.ToInt() * 7);
        }
        public static TimeSpan Year(this byte value)
        {
            return TimeSpan.FromDays(value.ToInt() * 365);
        }

    }
}
