/*
 * Loads LAS point clouds from a file or a stream into a FastPointCloud, either through laszip.net
 * or by parsing the binary header, the variable length records and the fixed-size point records
 * directly. DoWork picks one of the two readers. Both readers fill the single-precision coordinate
 * array and, as the format type or the Fill flags require, the double coordinates, colors,
 * intensities and classifications, while tracking the bounding box and the intensity range. After
 * a read, getColors turns the attribute named by the format type into per-point colors. The
 * AddToSceneAsSingleObject overloads wrap the cloud in a block recentered on its bounding-box
 * center, and each reader closes the stream in its finally block.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using devDept.Eyeshot.Entities;
using devDept.Graphics;
using devDept.Geometry;
using laszip.net;

namespace devDept.Eyeshot.Translators
{
    /// <summary>
    /// Reads a LAS file.
    /// Original file format documentation here http://www.asprs.org/Committee-General/LASer-LAS-File-Format-Exchange-Activities.html
    /// </summary>
    /// <remarks>
    /// <para>
    /// .las files contain native surveying units. US surveying systems are often expressed in foot, whereas European systems are typically expressed in meters. Important note on the unit: to certify that your .las data is stored in the right foot format or meter format, please check your header.
    /// </para>
    /// <para>
    /// Points are aggregated using a <see cref="FastPointCloud"/>. FastPointCloud can be added to a Scene with the AddToSceneAsSingleObject method.
    /// </para>
    /// </remarks>
    /// <example>
    /// <code source="..\Translators\ReadLAS.cs" region="LAS"/>
    /// </example>
    public class ReadLAS : ReadFileAsync
    {
        #region Constructors

        /// <summary>
        /// Stores the format type and the laszip choice; the base class keeps the file name. The
        /// format type decides which attribute the readers must load and which attribute getColors
        /// turns into colors.
        /// </summary>
        public ReadLAS(string fileName, formatType formatType = formatType.Plain, bool useLaszip = true) : base(fileName)
        {
            _formatType = formatType;
            UseLaszip = useLaszip;
        }

        /// <summary>
        /// Same as the file constructor but reads from the given stream, which the chosen reader
        /// closes in its finally block.
        /// </summary>
        public ReadLAS(Stream stream, ReadLAS.formatType formatType = formatType.Plain, bool useLaszip = true) : base(stream)
        {
            _formatType = formatType;
            UseLaszip = useLaszip;
        }

        #endregion

        #region Public

        /// <summary>
        /// The type of point cloud read from the stream or file.
        /// </summary>
        public enum formatType
        {
            /// <summary>
            /// No colors: getColors returns an empty array and the uncolored FastPointCloud
            /// constructor is used.
            /// </summary>
            Plain,
            /// <summary>
            /// Uses each record's RGB channels, each reduced to 8 bits by clamp.
            /// </summary>
            Colors,
            /// <summary>
            /// Maps each point's intensity to a byte, using the lowest and highest intensity seen
            /// during the read.
            /// </summary>
            Intensity,
            /// <summary>
            /// Colors each point from a fixed 11-entry table indexed by its classification, with
            /// values above 10 sharing entry 10.
            /// </summary>
            Classification
        }

        /// <summary>
        /// Gets the supported linear units.
        /// </summary>
        /// <value>The supported linear units.</value>
        public override supportedLinearUnitsType SupportedLinearUnitsType => supportedLinearUnitsType.Meters;
        
        /// <summary>
        /// Read file using Laszip DLL if true. Otherwise the file is parsed directly.
        /// </summary>
        public bool UseLaszip
        {
            get => _useLaszip;
            set => _useLaszip = value;
        }

        /// <summary>
        /// Array of vertex coordinates. If FillCoordinates is true the array is non-null and has length 3n.
        /// </summary>
        public double[] Coordinates => _coordinates;

        /// <summary>
        /// The readers call these private setters to allocate each array once the point count is
        /// known, before the point loop writes into it.
        /// </summary>
        private void setCoordinates(double[] value)
        {
            _coordinates = value;
        }

        /// <summary>
        /// Array of colors. If FillColors is true the array is non-null and has length 3n.
        /// </summary>
        public byte[] Colors => _colors;

        private void setColors(byte[] value)
        {
            _colors = value;
        }

        /// <summary>
        /// Array of intensities. If FillIntensities is true the array is non-null and has length n.
        /// </summary>
        public ushort[] Intensities => _intensities;

        private void setIntensities(ushort[] value)
        {
            _intensities = value;
        }

        /// <summary>
        /// Array of classifications. If FillClassifications is true the array is non-null and has length n.
        /// </summary>
        public byte[] Classifications => _classifications;

        private void setClassifications(byte[] value)
        {
            _classifications = value;
        }

        /// <summary>
        /// If true the coordinates are also read to the array Coordinates, otherwise only the single precision vertices are read.
        /// </summary>
        public bool FillCoordinates
        {
            // Both readers and GetFastPointCloudAsBlock read this; the block builder prefers the
            // double array for recentering whenever it is non-empty.
            get => _fillCoordinates;
            set => _fillCoordinates = value;
        }

        /// <summary>
        /// If true the colors are also read to the array Colors, otherwise they are not read except for the point cloud format type.
        /// </summary>
        public bool FillColors
        {
            // Even when these flags are false, each reader turns on the attribute that the format
            // type needs, combining the two into a local flag.
            get => _fillColors;
            set => _fillColors = value;
        }

        /// <summary>
        /// If true the intensities are also read to the array Intensities, otherwise they are not read except for the point cloud format type.
        /// </summary>
        public bool FillIntensities
        {
            get => _fillIntensities;
            set => _fillIntensities = value;
        }

        /// <summary>
        /// If true the classifications are also read to the array Classifications, otherwise they are not read except for the point cloud format type.
        /// </summary>
        public bool FillClassifications
        {
            get => _fillClassifications;
            set => _fillClassifications = value;
        }

        /// <summary>
        /// Does the work and addresses threading problems.
        /// </summary>
        /// <param name="worker">Specifies a System.ComponentModel.BackgroundWorker that schedules work on a thread allocated from the thread pool. An event handler that specifies the work and also the methods for reporting progress and checking for cancellation is passed in.</param>
        /// <param name="doWorkEventArgs">Provides data for the System.ComponentModel.BackgroundWorker.DoWork event handler. The handler assigns the result of background operations to the result property.</param>
        protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
        {
            UtilityEx.IsDefinedAtRuntime();

            // Both readers catch exceptions, log their message to errorLog and set Result to
            // false, then close the stream.
            if (UseLaszip)
            {
                doWorkWithLaszip(worker, doWorkEventArgs);
            }
            else
            {
                doWorkWithoutLaszip(worker, doWorkEventArgs);
            }
        }

        /// <summary>
        /// Adds entities to scene as a single object. Note that if the HiddenLines field is true and the camera is set to be top to see a cloud made of lines, you may not be able to see the elements of the cloud because they will all have the same zdepth. When this happens reduce the HiddenLineOffsetPixels (range of valid values is [0..10]) property or change camera settings.
        /// </summary>
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName)
        {
            // The block holds the cloud with its points stored relative to the bounding-box
            // center. Inserting an unrotated reference at that center puts the points back at
            // their read positions.
            Block block = GetFastPointCloudAsBlock(_formatType, out var insertionPoint, blockName);
            viewportLayout.Blocks.Add(block);
            viewportLayout.Entities.Add(new BlockReference(insertionPoint, block.Name, 0), layerName);
        }

        /// <summary>
        /// Same placement as the layer overload above, with the reference added in the given color.
        /// </summary>
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName, Color color)
        {
            Block block = GetFastPointCloudAsBlock(_formatType, out var insertionPoint, blockName);
            viewportLayout.Blocks.Add(block);
            viewportLayout.Entities.Add(new BlockReference(insertionPoint, block.Name, 0), layerName, color);
        }

        /// <summary>
        /// Same placement, added with a color and no layer name.
        /// </summary>
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, Color color)
        {
            Block block = GetFastPointCloudAsBlock(_formatType, out var insertionPoint, blockName);
            viewportLayout.Blocks.Add(block);
            viewportLayout.Entities.Add(new BlockReference(insertionPoint, block.Name, 0), color);
        }

        [Obsolete("Use the method that accepts the layer name instead.")]
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, int layerIndex)
        {
            // Same placement, with the layer chosen by index.
            Block block = GetFastPointCloudAsBlock(_formatType, out var insertionPoint, blockName);
            viewportLayout.Blocks.Add(block);
            viewportLayout.Entities.Add(new BlockReference(insertionPoint, block.Name, 0), layerIndex);
        }

        [Obsolete("Use the method that accepts the layer name instead.")]
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, int layerIndex, Color color)
        {
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerIndex, color);
            // Builds and places the block the same way as the other overloads, with a layer index
            // and a color.
            Block block = GetFastPointCloudAsBlock(_formatType, out var insertionPoint, blockName);
            viewportLayout.Blocks.Add(block);
            viewportLayout.Entities.Add(new BlockReference(insertionPoint, block.Name, 0), layerIndex, color);
        }
        
        #endregion

        #region Private
        /// <summary>
        /// Set at construction. It decides which attribute each reader must load and how getColors
        /// builds colors.
        /// </summary>
        private formatType _formatType;
        /// <summary>
        /// Public arrays. Each stays null until a read needs it, then holds one entry (intensities,
        /// classifications) or three entries (coordinates, colors) per point.
        /// </summary>
        private double[] _coordinates;
        private byte[] _colors;
        private ushort[] _intensities;
        private byte[] _classifications;
        private bool _fillCoordinates;
        private bool _fillColors;
        private bool _fillIntensities;
        private bool _fillClassifications;
        /// <summary>
        /// Defaults to the laszip.net reader.
        /// </summary>
        private bool _useLaszip = true;
        /// <summary>
        /// Single-precision x, y, z triples, three floats per point. Both readers fill this array,
        /// and every FastPointCloud built here is made from it or from a recentered copy.
        /// </summary>
        private float[] coordinates = new float[0];
        /// <summary>
        /// Static, so default block names count up across all instances: the first unnamed block is
        /// "BLOCK FAST POINT CLOUD 1", the next "BLOCK FAST POINT CLOUD 2".
        /// </summary>
        private static int timesCalled = 1;
        /// <summary>
        /// Starts at the opposite extremes so the first intensity read sets both bounds. For
        /// example, intensities 40, 900 and 300 leave 40 as the lowest and 900 as the highest.
        /// </summary>
        private ushort lowestIntensity = ushort.MaxValue;
        private ushort highestIntensity = 0;
        /// <summary>
        /// Three parallel tables. For a classification k from 0 to 10, entry k of X, Y and Z gives
        /// the first, second and third color byte written for that point.
        /// </summary>
        private byte[] defaultColorsX = {0, 255, 0, 0, 255, 255, 0, 255, 255, 255, 255};
        private byte[] defaultColorsY = {0, 0, 255, 0, 255, 0, 255, 255, 255, 255, 255};
        private byte[] defaultColorsZ = {0, 0, 0, 255, 0, 255, 255, 255, 255, 255, 255};

        /// <summary>
        /// Reads points through laszip.net, one point per laszip_read_point call. It fills the
        /// arrays, then inspects the library's error and warning strings before building the cloud.
        /// </summary>
        private void doWorkWithLaszip(BackgroundWorker worker, DoWorkEventArgs e)
        {
            try
            {
                // The format type forces its own attribute on even when the matching Fill property
                // is false, because getColors needs that array afterwards.
                var fillClassifications = FillClassifications || _formatType == formatType.Classification;
                var fillIntensities = FillIntensities || _formatType == formatType.Intensity;
                var fillColors = FillColors || _formatType == formatType.Colors;

                // Starts inverted so the first point sets both corners.
                var min = Point3D.MaxValue;
                var max = Point3D.MinValue;

                var lasZip = new laszip_dll();
                var b = true;
                // The flag passed by reference is checked after the loop, together with an empty
                // coordinate array, to decide whether the file held points.
                lasZip.laszip_open_reader_stream(Stream, ref b);
                var p = new double[3];
                int k = 0;

                // The header count sizes every array up front. Point k fills index k of the
                // per-point arrays and indices 3k to 3k+2 of the triple arrays.
                lasZip.laszip_get_number_of_point(out var totalPointNumber);

                // Converted to int for progress reporting. Convert.ToInt32 throws
                // OverflowException for counts above int.MaxValue, which the catch records in
                // errorLog.
                var iterator = Convert.ToInt32(totalPointNumber);
                int i = 0;
                coordinates = new float[totalPointNumber * 3];

                if (fillIntensities)
                    setIntensities(new ushort[totalPointNumber]);

                if (fillClassifications)
                    setClassifications(new byte[totalPointNumber]);

                if (fillColors)
                    setColors(new byte[totalPointNumber * 3]);

                if (FillCoordinates)
                    setCoordinates(new double[totalPointNumber * 3]);

                // Stops at the header count or at the first nonzero return from laszip_read_point,
                // whichever comes first.
                while (k < totalPointNumber && lasZip.laszip_read_point() == 0)
                {
                    lasZip.laszip_get_coordinates(p);

                    var x = p[0]; var y = p[1]; var z = p[2];
                    if (x < min.X) { min.X = x; }
                    if (y < min.Y) { min.Y = y; }
                    if (z < min.Z) { min.Z = z; }
                    if (x > max.X) { max.X = x; }
                    if (y > max.Y) { max.Y = y; }
                    if (z > max.Z) { max.Z = z; }

                    // j keeps the start of this point's triple, because i has moved past it by the
                    // time the double coordinates and the colors are written.
                    var j = i;

                    this.coordinates[i++] = (float)x;
                    this.coordinates[i++] = (float)y;
                    this.coordinates[i++] = (float)z;

                    if (fillClassifications)
                    {
                        Classifications[k] = lasZip.point.classification;
                    }

                    if (FillCoordinates)
                    {
                        Coordinates[j] = x;
                        Coordinates[j + 1] = y;
                        Coordinates[j + 2] = z;
                    }

                    // Intensity and RGB are taken from the point structure returned here.
                    var point = lasZip.laszip_get_point_pointer();

                    if (fillIntensities)
                    {
                        var val = point.intensity;
                        Intensities[k] = val;

                        if (val > highestIntensity)
                            highestIntensity = val;
                        if (val < lowestIntensity)
                            lowestIntensity = val;
                    }

                    if (fillColors)
                    {
                        // clamp reduces each 16-bit channel to a byte: 0x1F00 gives 0x1F, and 200
                        // stays 200.
                        Colors[j] = clamp(point.rgb[0]);
                        Colors[j + 1] = clamp(point.rgb[1]);
                        Colors[j + 2] = clamp(point.rgb[2]);
                    }

                    k++;

                    // Progress is reported against the header count. A false return means the work
                    // was cancelled, so the method returns with Result false while the finally
                    // block still closes the stream.
                    if (!UpdateProgressAndCheckCancelled(k, iterator, ParsingText, worker, e, false))
                    {
                        Result = false;
                        return;
                    }
                }

                UpdateProgressTo100(ParsingText, worker);

                // A non-empty error string discards the points read so far and leaves an empty
                // entity array.
                var errorMessageResult = lasZip.laszip_get_error();
                if (!string.IsNullOrEmpty(errorMessageResult))
                {
                    errorLog.AppendLine(errorMessageResult);
                    errorLog.AppendLine();
                    Entities = new Entity[] { };
                    Result = false;
                    return;
                }

                // Warnings are logged, but the points are kept.
                var warningMessageResult = lasZip.laszip_get_warning();
                if (!String.IsNullOrEmpty(warningMessageResult))
                {
                    errorLog.AppendLine(@"LASzip warning:");
                    errorLog.AppendLine(warningMessageResult);
                    errorLog.AppendLine();
                }

                if (b && this.coordinates.Length == 0)
                {
                    errorLog.AppendLine(@"File does not contain any points.");
                    errorLog.AppendLine();

                    Entities = new Entity[] { };
                    Result = false;
                }
                else
                {
                    // The bounding box comes from the min and max tracked during the loop, not
                    // from a second pass over the cloud.
                    var fastPointCloud = GetFastPointCloud(_formatType);
                    fastPointCloud.Min = min;
                    fastPointCloud.Max = max;
                    fastPointCloud.UpdateBoundingBoxSphere();
                    fastPointCloud.RegenMode = regenType.CompileOnly;
                    Entities = new Entity[] { fastPointCloud };
                    Result = true;
                }
            }
            catch (Exception ex)
            {
                // Any exception, including overflow in the count conversion, is logged and the
                // read reports failure.
                errorLog.AppendLine(ex.Message);
                errorLog.AppendLine();
                Result = false;
            }
            finally
            {
                CloseStream();
            }
        }

        /// <summary>
        /// Parses the LAS header field by field, skips the variable length records, then decodes
        /// each fixed-length point record by byte offset. Every error becomes an exception that is
        /// caught, logged and turned into Result false.
        /// </summary>
        private void doWorkWithoutLaszip(BackgroundWorker worker, DoWorkEventArgs e)
        {
            try
            {
                var fillClassifications = FillClassifications || _formatType == formatType.Classification;
                var fillIntensities = FillIntensities || _formatType == formatType.Intensity;
                var fillColors = FillColors || _formatType == formatType.Colors;

                var min = Point3D.MaxValue;
                var max = Point3D.MinValue;

                int k, i, j = 0;
                // BinaryReader always reads little-endian values, which is the byte order LAS
                // uses.
                var reader = new BinaryReader(Stream);

                // Zero defaults. Every field used later is overwritten from the stream.
                var publicHeaderBlock = new LasHeader
                {
                    VersionMinor = 0,
                    FileSourceId = 0,
                    GlobalEncoding = 0,
                    OffsetToPointData = 0,
                    NumberOfVlrs = 0,
                    OffsetX = 0,
                    OffsetY = 0,
                    OffsetZ = 0,
                    MaxX = 0,
                    MinX = 0,
                    MinY = 0,
                    MaxY = 0,
                    MaxZ = 0,
                    MinZ = 0
                };

                // The first four bytes must be the ASCII signature; anything else ends in the
                // exception at the bottom of the method.
                publicHeaderBlock.FileSignature = reader.ReadBytes(4);
                if (Encoding.ASCII.GetString(publicHeaderBlock.FileSignature) == @"LASF")
                {
                    // Reports 0 of 100 before the header is parsed, so a cancellation here returns
                    // before any further reading.
                    if (!UpdateProgressAndCheckCancelled(0, 100, ReadingText, worker, e, false))
                    {
                        Result = false;
                        return;
                    }

                    publicHeaderBlock.FileSourceId = reader.ReadUInt16();
                    publicHeaderBlock.GlobalEncoding = reader.ReadUInt16();
                    publicHeaderBlock.ProjectIdData1 = reader.ReadUInt32();
                    publicHeaderBlock.ProjectIdData2 = reader.ReadUInt16();
                    publicHeaderBlock.ProjectIdData3 = reader.ReadUInt16();
                    publicHeaderBlock.ProjectIdData4 = reader.ReadBytes(8);
                    publicHeaderBlock.VersionMajor = reader.ReadByte();
                    publicHeaderBlock.VersionMinor = reader.ReadByte();

                    // The version is packed as major times ten plus minor, so 1.2 gives 12, 1.3
                    // gives 13 and 1.4 gives 14.
                    var versionNumber = publicHeaderBlock.VersionMajor * 10 + publicHeaderBlock.VersionMinor;

                    publicHeaderBlock.SystemIdentifier = reader.ReadBytes(32);
                    publicHeaderBlock.GeneratingSoftware = reader.ReadBytes(32);

                    publicHeaderBlock.FileCreationDay = reader.ReadUInt16();
                    publicHeaderBlock.FileCreationYear = reader.ReadUInt16();

                    // The HeaderSize stored in the file, not the count of bytes read here, is what
                    // readVLRs and the skip below use as the end of the header.
                    publicHeaderBlock.HeaderSize = reader.ReadUInt16();
                    publicHeaderBlock.OffsetToPointData = reader.ReadUInt32();
                    publicHeaderBlock.NumberOfVlrs = reader.ReadUInt32();
                    publicHeaderBlock.PointDataFormat = reader.ReadByte();
                    publicHeaderBlock.PointDataRecordLength = reader.ReadUInt16();
                    publicHeaderBlock.LegacyPointCount = reader.ReadUInt32();

                    publicHeaderBlock.LegacyPointsByReturn1 = reader.ReadUInt32();
                    publicHeaderBlock.LegacyPointsByReturn2 = reader.ReadUInt32();
                    publicHeaderBlock.LegacyPointsByReturn3 = reader.ReadUInt32();
                    publicHeaderBlock.LegacyPointsByReturn4 = reader.ReadUInt32();
                    publicHeaderBlock.LegacyPointsByReturn5 = reader.ReadUInt32();

                    publicHeaderBlock.ScaleX = reader.ReadDouble();
                    publicHeaderBlock.ScaleY = reader.ReadDouble();
                    publicHeaderBlock.ScaleZ = reader.ReadDouble();
                    publicHeaderBlock.OffsetX = reader.ReadDouble();
                    publicHeaderBlock.OffsetY = reader.ReadDouble();
                    publicHeaderBlock.OffsetZ = reader.ReadDouble();

                    publicHeaderBlock.MaxX = reader.ReadDouble();
                    publicHeaderBlock.MinX = reader.ReadDouble();
                    publicHeaderBlock.MaxY = reader.ReadDouble();
                    publicHeaderBlock.MinY = reader.ReadDouble();
                    publicHeaderBlock.MaxZ = reader.ReadDouble();
                    publicHeaderBlock.MinZ = reader.ReadDouble();

                    // Versions 1.3 and 1.4 add an 8-byte waveform start.
                    if (versionNumber == 13 || versionNumber == 14)
                    {
                        publicHeaderBlock.StartOfWaveformData = reader.ReadUInt64();
                    }

                    // Version 1.4 adds the EVLR start, the EVLR count, a 64-bit point count and 15
                    // 64-bit per-return counts.
                    if (versionNumber == 14)
                    {
                        publicHeaderBlock.StartOfFirstEvlr = reader.ReadUInt64();
                        publicHeaderBlock.NumberOfEvlrs = reader.ReadUInt32();
                        publicHeaderBlock.NumberOfPoints64 = reader.ReadUInt64();

                        var list = new UInt64[15];
                        for (int x = 0; x <= 14; x++)
                        {
                            list[x] = reader.ReadUInt64();
                        }

                        publicHeaderBlock.PointCountsByReturn64 = list;

                        // When the legacy count is 0 and the 64-bit count is positive, the 64-bit
                        // count replaces it, capped. For example, 5,000,000 is copied as is, while
                        // 3,000,000,000 becomes 2,147,483,646.
                        if (publicHeaderBlock.LegacyPointCount == 0 && publicHeaderBlock.NumberOfPoints64 > 0)
                        {
                            if (publicHeaderBlock.NumberOfPoints64 >= Int32.MaxValue - 1)
                                publicHeaderBlock.LegacyPointCount = int.MaxValue - 1;
                            else
                                publicHeaderBlock.LegacyPointCount = Convert.ToUInt32(publicHeaderBlock.NumberOfPoints64);
                        }
                    }

                    // readVLRs puts the stream back where it found it, so it only inspects the
                    // records. A true result, returned when a LASF_SPEC record with data is met,
                    // ends the read through this exception.
                    if (readVLRs(reader, publicHeaderBlock.HeaderSize, publicHeaderBlock.OffsetToPointData, publicHeaderBlock.NumberOfVlrs, out _, out _))
                    {
                        throw new EyeshotException(@"File does not contain any points.");
                    }

                    // All bytes between the header and the point data, VLRs included, are consumed
                    // here, so the reader lands on the first point record.
                    if (publicHeaderBlock.OffsetToPointData - publicHeaderBlock.HeaderSize > 0)
                    {
                        // A gap longer than what remains in the stream is rejected before
                        // ReadBytes would return a short array.
                        if (publicHeaderBlock.OffsetToPointData - publicHeaderBlock.HeaderSize > Stream.Length - Stream.Position)
                        {
                            throw new EyeshotException(@"Offset to point data exceeds the file size.");
                        }

                        publicHeaderBlock.ExtraBytes =
                            reader.ReadBytes(Convert.ToInt32(publicHeaderBlock.OffsetToPointData - publicHeaderBlock.HeaderSize));
                    }

                    // A zero point count or a format above 10 skips the point loop.
                    if (publicHeaderBlock.LegacyPointCount > 0 && publicHeaderBlock.PointDataFormat >= 0 && publicHeaderBlock.PointDataFormat <= 10)
                    {
                        // The classification byte sits at offset 15 in formats 0 to 5 and at
                        // offset 16 in formats 6 to 10.
                        int classificationOffset = 15;

                        if (publicHeaderBlock.PointDataFormat >= 6 && publicHeaderBlock.PointDataFormat <= 10)
                        {
                            classificationOffset = 16;
                        }

                        // Byte offsets of the 16-bit red, green and blue channels within a record.
                        // Formats without RGB leave these at 0 and switch colors off.
                        var redPos = 0;
                        var greenPos = 0;
                        var bluePos = 0;

                        switch (publicHeaderBlock.PointDataFormat)
                        {
                            case 2:
                                redPos = 20;
                                greenPos = 22;
                                bluePos = 24; break;
                            case 3:
                            case 5:
                                redPos = 28;
                                greenPos = 30;
                                bluePos = 32; break;
                            case 7:
                            case 8:
                            case 10:
                                redPos = 30;
                                greenPos = 32;
                                bluePos = 34; break;
                            default:
                                fillColors = false;
                                break;
                        }

                        var recordLength = publicHeaderBlock.PointDataRecordLength;

                        // The x, y, z integers take 12 bytes, the intensity ends at byte 14, the
                        // classification needs its own byte, and blue needs two bytes. For
                        // example, format 3 with colors needs 34 bytes, so a record length of 28
                        // throws.
                        var requiredRecordLength = 12;
                        if (fillIntensities)
                            requiredRecordLength = Math.Max(requiredRecordLength, 14);
                        if (fillClassifications)
                            requiredRecordLength = Math.Max(requiredRecordLength, classificationOffset + 1);
                        if (fillColors)
                            requiredRecordLength = Math.Max(requiredRecordLength, bluePos + 2);

                        if (recordLength < requiredRecordLength)
                        {
                            throw new EyeshotException(@"Point data record length is too short for the point data format.");
                        }

                        // The cast to long keeps the product from overflowing uint. For example,
                        // 100,000 records of 34 bytes need 3,400,000 bytes left in the stream.
                        if ((long)publicHeaderBlock.LegacyPointCount * recordLength > Stream.Length - Stream.Position)
                        {
                            throw new EyeshotException(@"File is too short for the number of points declared in the header.");
                        }

                        // The 1.4 cap above keeps this conversion in int range for files that only
                        // carry a 64-bit count.
                        var iterator = Convert.ToInt32(publicHeaderBlock.LegacyPointCount);

                        if (FillCoordinates)
                            setCoordinates(new double[iterator * 3]);
                        coordinates = new float[iterator * 3];
                        i = 0;

                        if (fillIntensities)
                            setIntensities(new ushort[iterator]);
                        if (fillClassifications)
                            setClassifications(new byte[iterator]);
                        if (fillColors)
                            setColors(new byte[iterator * 3]);

                        var test = new byte[recordLength];

                        for (k = 0; k < Convert.ToInt32(publicHeaderBlock.LegacyPointCount); k++)
                        {
                            // Each record is read whole, and its fields are picked by offset;
                            // bytes beyond the required length are ignored.
                            test = reader.ReadBytes(recordLength);

                            // Coordinates are stored as scaled integers. A raw value of 123456
                            // with scale 0.01 and offset 1000 gives 2234.56.
                            var x = BitConverter.ToInt32(test, 0) * publicHeaderBlock.ScaleX + publicHeaderBlock.OffsetX;
                            var y = BitConverter.ToInt32(test, 4) * publicHeaderBlock.ScaleY + publicHeaderBlock.OffsetY;
                            var z = BitConverter.ToInt32(test, 8) * publicHeaderBlock.ScaleZ + publicHeaderBlock.OffsetZ;

                            if (x < min.X) { min.X = x; }
                            if (y < min.Y) { min.Y = y; }
                            if (z < min.Z) { min.Z = z; }
                            if (x > max.X) { max.X = x; }
                            if (y > max.Y) { max.Y = y; }
                            if (z > max.Z) { max.Z = z; }

                            // j keeps the triple start for the double coordinates and colors, as
                            // in the laszip reader.
                            j = i;

                            coordinates[i++] = (float)x;
                            coordinates[i++] = (float)y;
                            coordinates[i++] = (float)z;

                            if (FillCoordinates)
                            {
                                Coordinates[j] = x;
                                Coordinates[j + 1] = y;
                                Coordinates[j + 2] = z;
                            }

                            if (fillIntensities)
                            {
                                // Intensity occupies bytes 12 and 13 in every point data format.
                                var val = BitConverter.ToUInt16(test, 12);
                                Intensities[k] = val;

                                if (val > highestIntensity)
                                    highestIntensity = val;
                                if (val < lowestIntensity)
                                    lowestIntensity = val;
                            }

                            if (fillClassifications)
                            {
                                // Only the low five bits are kept, dropping bits 5 to 7. For
                                // example, a byte of 0xE2 gives class 2.
                                Classifications[k] = Convert.ToByte(test[classificationOffset] & ~(1 << 5) & ~(1 << 6) & ~(1 << 7));
                            }

                            if (fillColors)
                            {
                                // Each channel is reduced to a byte by clamp, so 65535 becomes 255
                                // and 128 stays 128.
                                int r = clamp(BitConverter.ToUInt16(test, redPos));
                                int g = clamp(BitConverter.ToUInt16(test, greenPos));
                                int b = clamp(BitConverter.ToUInt16(test, bluePos));

                                if (r > 255)
                                {
                                    r = 255;
                                }

                                if (g > 255)
                                {
                                    g = 255;
                                }

                                if (b > 255)
                                {
                                    b = 255;
                                }

                                Colors[j] = Convert.ToByte(r);
                                Colors[j + 1] = Convert.ToByte(g);
                                Colors[j + 2] = Convert.ToByte(b);
                            }

                            // The same cancellation rule as the laszip reader: a false return
                            // leaves Result false, and the stream is still closed.
                            if (!UpdateProgressAndCheckCancelled(k, iterator, ParsingText, worker, e, false))
                            {
                                Result = false;
                                return;
                            }
                        }
                    }

                    // Built from whatever the loop stored. The bounding box again comes from the
                    // tracked min and max.
                    var fastPointCloud = GetFastPointCloud(_formatType);
                    fastPointCloud.Min = min;
                    fastPointCloud.Max = max;
                    fastPointCloud.UpdateBoundingBoxSphere();
                    fastPointCloud.RegenMode = regenType.CompileOnly;
                    Entities = new Entity[] { fastPointCloud };
                    Result = true;

                    UpdateProgressTo100(ParsingText, worker);
                }
                else
                {
                    // Reached only when the four-byte signature did not match.
                    throw new EyeshotException(@"File doesn't conform LAS 1.x specification.");
                }
            }
            catch (Exception ex)
            {
                errorLog.AppendLine(ex.Message);
                errorLog.AppendLine();
                Result = false;
            }
            finally
            {
                CloseStream();
            }
        }

        /// <summary>
        /// The coordinate parameter hides the field, so GetFastPointCloudAsBlock can pass a
        /// recentered copy. An empty color array selects the uncolored constructor.
        /// </summary>
        private FastPointCloud getFastPointCloud(float[] coordinates, formatType formatType)
        {
            var colors = getColors(formatType);

            FastPointCloud fastPointCloud;
            if (colors.Length == 0)
            {
                fastPointCloud = new FastPointCloud(coordinates);
            }
            else
            {
                fastPointCloud = new FastPointCloud(coordinates, colors);
            }

            return fastPointCloud;
        }

        /// <summary>
        /// Uses the read coordinates at their absolute positions. getColors throws if the attribute
        /// array for the format type does not match the point count.
        /// </summary>
        public FastPointCloud GetFastPointCloud(formatType formatType)
        {
            return getFastPointCloud(coordinates, formatType);
        }

        /// <summary>
        /// Runs two passes over the triples: the first finds the bounding box, the second stores
        /// each point relative to the box center as float. The center becomes the insertion point
        /// returned to the caller.
        /// </summary>
        public Block GetFastPointCloudAsBlock(formatType formatType, out Point3D insertionPoint, string blockName = null)
        {
            double x;
            double y;
            double z;
            double minX = double.MaxValue, minY = double.MaxValue, minZ = double.MaxValue;
            double maxX = double.MinValue, maxY = double.MinValue, maxZ = double.MinValue;

            for (int i = 0; i < coordinates.Length; i++)
            {
                // When the double coordinates are present, they are used instead of the float
                // ones. Both arrays share the same triple layout, so the same index works for
                // either.
                if (Coordinates?.Length > 0)
                {
                    x = Coordinates[i++]; y = Coordinates[i++]; z = Coordinates[i];
                }
                else
                {
                    x = coordinates[i++]; y = coordinates[i++]; z = coordinates[i];
                }

                if (minX > x) { minX = x; }
                if (minY > y) { minY = y; }
                if (minZ > z) { minZ = z; }
                if (maxX < x) { maxX = x; }
                if (maxY < y) { maxY = y; }
                if (maxZ < z) { maxZ = z; }
            }

            var xCenter = (minX + maxX) / 2;
            var yCenter = (minY + maxY) / 2;
            var zCenter = (minZ + maxZ) / 2;

            var tempPositions = new float[coordinates.Length];

            //moved the whole geometry to the center of the BBox
            var c = 0;
            // The subtraction is done before the float conversion, so with double input, large
            // absolute coordinates keep more precision. For example, x from 10 to 20 gives a
            // center of 15, and a point at 12 is stored as -3.
            for (int i = 0; i < coordinates.Length; i++)
            {
                if (Coordinates?.Length > 0)
                {
                    tempPositions[c++] = Convert.ToSingle(Coordinates[i++] - xCenter);
                    tempPositions[c++] = Convert.ToSingle(Coordinates[i++] - yCenter);
                    tempPositions[c++] = Convert.ToSingle(Coordinates[i] - zCenter);
                }
                else
                {
                    tempPositions[c++] = Convert.ToSingle(coordinates[i++] - xCenter);
                    tempPositions[c++] = Convert.ToSingle(coordinates[i++] - yCenter);
                    tempPositions[c++] = Convert.ToSingle(coordinates[i] - zCenter);
                }
            }

            var fastPointCloud = getFastPointCloud(tempPositions, formatType);
            insertionPoint = new Point3D(xCenter, yCenter, zCenter);

            // A null or empty name gets a generated name from the static counter.
            if (string.IsNullOrEmpty(blockName))
            {
                blockName = string.Format(@"BLOCK FAST POINT CLOUD {0}", timesCalled++);
            }

            var block = new Block(blockName);
            block.Entities.Add(fastPointCloud);
            return block;
        }

        /// <summary>
        /// Builds the color array for FastPointCloud from the attribute chosen by the format type.
        /// It throws when that attribute's length does not match the point count in coordinates.
        /// </summary>
        private byte[] getColors(formatType formatType)
        {
            var colors = new byte[0];

            switch (formatType)
            {
                case formatType.Plain:
                    break;
                case formatType.Colors:
                    // Colors must hold three bytes per point, the same length as the coordinate
                    // array.
                    if (coordinates.Length == Colors.Length)
                    {
                        colors = Colors;
                    }
                    else
                    {
                        throw new EyeshotException($"{nameof(Colors)} field must have the same size of the {nameof(Coordinates)} field.");
                    }
                    break;
                case formatType.Classification:
                    var iterator = Classifications.Length;
                    // Compares point counts: the coordinate array length divided by 3 must equal
                    // the number of classifications.
                    if (coordinates.Length / 3 == iterator)
                    {
                        colors = new byte[iterator * 3];

                        int c = 0;
                        for (int i = 0; i < iterator; i++)
                        {
                            var classificationValue = Classifications[i];

                            // Values above 10 are limited to 10 so the table index stays within
                            // its 11 entries.
                            if (classificationValue > 10)
                            {
                                classificationValue = 10;
                            }

                            colors[c++] = defaultColorsX[classificationValue];
                            colors[c++] = defaultColorsY[classificationValue];
                            colors[c++] = defaultColorsZ[classificationValue];
                        }
                    }
                    else
                    {
                        throw new EyeshotException($"{nameof(Classifications)} field must have the same size of the {nameof(Coordinates)} field / 3.");
                    }
                    break;
                case formatType.Intensity:
                    // One byte per point, passed as is to FastPointCloud.
                    var iterator2 = Intensities.Length;
                    if (coordinates.Length / 3 == iterator2)
                    {
                        colors = new byte[iterator2];

                        for (int i = 0; i < iterator2; i++)
                        {
                            // Each intensity is mapped using the lowest and highest values tracked
                            // during the read.
                            colors[i] = UtilityEx.TranslateValueToValue(Intensities[i], lowestIntensity, highestIntensity);
                        }
                    }
                    else
                    {
                        throw new EyeshotException($"{nameof(Intensities)} field must have the same size of the {nameof(Coordinates)} field / 3.");
                    }
                    break;
                default:
                    throw new ArgumentOutOfRangeException();
            }

            return colors;
        }

        /// <summary>
        /// Walks the variable length records that follow the header, checking each against the
        /// bytes left before the point data. Problems are reported through the two messages, and
        /// the method returns true only when a LASF_SPEC record with data is found. The stream
        /// position is restored before returning.
        /// </summary>
        private bool readVLRs(BinaryReader reader, uint headerSize, uint pointDataOffset, uint numberOfVariableLengthRecords, out string infoMessage, out string errorMessage)
        {
            var currentStreamPosition = Stream.Position;

            infoMessage = string.Empty;
            errorMessage = string.Empty;
            uint recordSize = 0;
            var buffer = new Byte[32];
            var tilingVlrPresent = false;

            if (numberOfVariableLengthRecords != 0)
            {
                //Read VLRs until number of VLR, as specified in the LAS file header, are read
                for (int i = 0; i < numberOfVariableLengthRecords; i++)
                {
                    var vlr = new VlrRecord();

                    // The budget is the gap between the header end and the point data, minus what
                    // has been consumed. For example, an offset of 375 and a header of 227 leave
                    // 148 bytes, enough for a 54-byte header. With fewer than 54 bytes left, the
                    // count is cut to the records already read.
                    if ((int)pointDataOffset - (int)recordSize - (int)headerSize < (54))
                    {
                        infoMessage = string.Format(
                            @"Less than 54 bytes left for reading a VLR, but 'number of VLR' field in header indicates {0} more to read.",
                            ((int)pointDataOffset - recordSize - headerSize), i, numberOfVariableLengthRecords);

                        numberOfVariableLengthRecords = (uint)i;
                        break; // not enough bytes left for reading a VLR but number of VLR field indicates there are more
                    }

                    //VLR header structure (54 bytes)
                    if (reader.Read(buffer, 0, 2) != 2)
                    {
                        errorMessage = string.Format(@"Error reading reserved field of VLR record #{0}", i);
                        break;
                    }
                    // Each field of the 54-byte record header is read in turn; a short read sets
                    // errorMessage and stops the loop.
                    vlr.Reserved = BitConverter.ToUInt16(buffer, 0); // ushort

                    if (reader.Read(vlr.UserId, 0, 16) != 16)
                    {
                        errorMessage = string.Format(@"Error reading userId field of VLR record #{0}", i);
                        break;
                    }

                    if (reader.Read(buffer, 0, 2) != 2)
                    {
                        errorMessage = string.Format(@"Error reading recordId field of VLR record #{0}", i);
                        break;
                    }
                    vlr.RecordId = BitConverter.ToUInt16(buffer, 0); // ushort

                    if (reader.Read(buffer, 0, 2) != 2)
                    {
                        errorMessage = string.Format(@"Error reading record length of VLR record #{0}", i);
                        break;
                    }
                    vlr.RecordLength = BitConverter.ToUInt16(buffer, 0); // ushort

                    if (reader.Read(vlr.Description, 0, 32) != 32)
                    {
                        errorMessage = string.Format(@"Error reading description field of VLR record #{0}", i);
                        break;
                    }

                    // 54 is 2 + 16 + 2 + 2 + 32, the sizes of the five header fields just read.
                    recordSize += 54; // for 54 Bytes, that we just read.

                    // A wrong reserved value is only noted, not rejected.
                    if (vlr.Reserved != 0xAABB)
                    {
                        infoMessage = string.Format(@"VLR record #{0} header: reserved = {1}, but should have been 0xAABB", i, vlr.Reserved);
                    }

                    //Read user defined data following header (max. RecordLength Bytes)
                    if ((int)pointDataOffset - (int)recordSize - (int)headerSize < vlr.RecordLength)
                    {
                        // Data longer than the remaining budget is cut to fit. For example, with
                        // 20 bytes left and a record length of 100, only 20 bytes are read.
                        infoMessage = string.Format(
                            @"Only {0} Bytes left for reading a VLR record, but record_length_after_header field indicate {1} for record #{2}. Reading {0} Bytes anyway",
                            ((int)pointDataOffset - recordSize - headerSize), vlr.RecordLength, i);

                        // not enough bytes left for reading, read max. possible bytes
                        vlr.RecordLength = (ushort)(pointDataOffset - recordSize - headerSize);
                    }

                    // The user ID is decoded byte by byte as characters, stopping at the first
                    // zero byte.
                    var userId = string.Empty;
                    for (int x = 0; x < vlr.UserId.Length; x++)
                    {
                        if (vlr.UserId[x] == 0x00)
                            break;

                        userId = userId + (char)vlr.UserId[x];
                    }

                    if (vlr.RecordLength != 0)
                    {
                        // A LASF_SPEC record with data stops the walk at once and makes the method
                        // return true.
                        if (String.Equals(userId, "LASF_SPEC"))
                        {
                            tilingVlrPresent = true;
                            break; // can stop VLR processing because spec says not to mix spatial indices and LAStiling VLRs.
                        }

                        vlr.Data = new Byte[vlr.RecordLength];

                        if (reader.Read(vlr.Data, 0, vlr.RecordLength) != vlr.RecordLength)
                        {
                            errorMessage =
                                string.Format(@"Error reading {0} bytes of data from record #{1} ", vlr.RecordLength, i);
                            break;
                        }
                    }
                    else
                    {
                        // A zero-length record carries no data.
                        vlr.Data = null;
                    }

                    recordSize += vlr.RecordLength;

                    //Handle LAStiling VLR and QuadTree VLR as spatial index
                    if (String.Equals(userId, "LASF_SPEC"))
                    {
                        // A zero-length LASF_SPEC record is taken out of the budget and out of the
                        // count. Because i and the count both drop by one, the next pass reuses
                        // the same index with one fewer record to read.
                        pointDataOffset -= (uint)(54 + vlr.RecordLength);
                        recordSize -= (uint)(54 + vlr.RecordLength);

                        i--;
                        numberOfVariableLengthRecords--;
                    }
                }
            }

            // Restoring the position lets the caller consume the same bytes again as ExtraBytes.
            Stream.Position = currentStreamPosition;
            return tilingVlrPresent;
        }

        /// <summary>
        /// Returns the high byte when it is nonzero, otherwise the low byte. For example, 0x1234
        /// gives 0x12 and 0x00C8 gives 0xC8.
        /// </summary>
        private byte clamp(ushort value)
        {
            var bytes = BitConverter.GetBytes(value); //little endian: index 1 is the high byte; a value above 255 is 16-bit and scales to its high byte, a smaller one is already 8-bit
            if (bytes[1] != 0)
            {
                return bytes[1];
            }
            return bytes[0];
        }

        /// <summary>
        /// Always allocates a new array. With preserveData, all of the original's elements are
        /// copied, so newSize must be at least the original length or Array.Copy throws.
        /// </summary>
        internal static void ResizeArray<T>(ref T[] original, int newSize, bool preserveData)
        {
            var resized = new T[newSize];

            if (preserveData)
            {
                Array.Copy(original, resized, original.Length);
            }

            original = resized;
        }

        /// <summary>
        /// Holds the fields of one variable length record header plus its data. UserId and
        /// Description are allocated at their fixed sizes so reader.Read fills them in place.
        /// </summary>
        internal sealed class VlrRecord
        {
            #region Constructors
            public VlrRecord()
            {
            }
            #endregion

            public readonly Byte[] UserId = new Byte[16];

            public ushort Reserved;

            public ushort RecordId;

            public ushort RecordLength;

            public readonly Byte[] Description = new Byte[32];

            /// <summary>
            /// Null when the record length is zero.
            /// </summary>
            public Byte[] Data;
        }

        /// <summary>
        /// LAS public header fields in file order. The 1.3 and 1.4 fields keep their default values
        /// for older versions, because the parser reads them only for those versions.
        /// </summary>
        internal struct LasHeader
        {
            public Byte[] FileSignature;
            public ushort FileSourceId;
            public ushort GlobalEncoding;
            public uint ProjectIdData1;
            public ushort ProjectIdData2;
            public ushort ProjectIdData3;
            public Byte[] ProjectIdData4;
            public byte VersionMajor;
            public byte VersionMinor;
            public Byte[] SystemIdentifier;
            public Byte[] GeneratingSoftware;
            public ushort FileCreationDay;
            public ushort FileCreationYear;
            public ushort HeaderSize;
            public uint OffsetToPointData;
            public uint NumberOfVlrs;
            public Byte PointDataFormat;
            public ushort PointDataRecordLength;
            public uint LegacyPointCount;
            public uint LegacyPointsByReturn1;
            public uint LegacyPointsByReturn2;
            public uint LegacyPointsByReturn3;
            public uint LegacyPointsByReturn4;
            public uint LegacyPointsByReturn5;
            public double ScaleX;
            public double ScaleY;
            public double ScaleZ;
            public double OffsetX;
            public double OffsetY;
            public double OffsetZ;
            public double MaxX;
            public double MinX;
            public double MaxY;
            public double MinY;
            public double MaxZ;
            public double MinZ;
            /// <summary>
            /// The bytes between the header and the point data, VLRs included, consumed so the
            /// reader reaches the first point record.
            /// </summary>
            public Byte[] ExtraBytes;
            public ulong StartOfWaveformData;
            public ulong StartOfFirstEvlr;
            public uint NumberOfEvlrs;
            /// <summary>
            /// The 1.4 point count, copied into LegacyPointCount when the legacy count is 0.
            /// </summary>
            public ulong NumberOfPoints64;
            public ulong[] PointCountsByReturn64;
        }
        #endregion
    }
}
