/*
 * Reads a text point cloud in which each line not starting with "#" is split on the separators and
 * gives X, Y, Z plus an optional intensity or RGB. A first pass finds the first usable line to fix
 * the column layout for the whole file and counts all lines for progress. The stream is then
 * rewound and a second pass parses every point, tracking the bounding box and the intensity range.
 * Intensities become colour bytes only after that pass, once their minimum and maximum are known,
 * and everything ends up in one FastPointCloud entity.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Collections.Generic;
using System.Text;
using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Eyeshot.Translators
{
    ///<summary>Reads Simple ASCII format (asc).</summary>
    public class ReadASC : ReadFileAsync
    {
        /// <summary>
        /// When true, lines with fewer than three fields are ignored; when false every non-comment
        /// line is parsed, and a short line throws and ends the read with Result false.
        /// </summary>
        private bool skipInvalidLines;
        /// <summary>
        /// Values of 0 or less leave the point size at the FastPointCloud default.
        /// </summary>
        private float pointSize;
        private char[] separatorsBis;

        #region Constructors

        /// <summary>Constructor. </summary>
        /// <param name="fileName">Name of the file to read.</param>
        /// <param name="separators">Array of chararcters used as separators between X, Y, Z and colour values.</param>
        public ReadASC(string fileName, char[] separators) : base(fileName) { separatorsBis = separators; }

        ///<summary>Only the first 3 columns (XYZ) will be imported.</summary>
        ///<param name="fileName">Name of the file to read.</param>
        public ReadASC(string fileName) : this(fileName, new char[] { ',', ' ', '\t' }) { }

        /// <summary>Constructor. </summary>
        /// <param name="stream">Stream to read.</param>
        /// <param name="separators">Array of chararcters used as separators between X, Y, Z and colour values.</param>
        public ReadASC(Stream stream, char[] separators) : base(stream) { separatorsBis = separators; }

        ///<summary>Only the first 3 columns (XYZ) will be imported.</summary>
        ///<param name="stream">Stream to read.</param>
        public ReadASC(Stream stream) : this(stream, new char[] { ',', ' ', '\t' }) { }

        #endregion

        /// <summary>Gets the type of linear units supported by this reader.</summary>
        public override supportedLinearUnitsType SupportedLinearUnitsType => supportedLinearUnitsType.ftUsIntArch;

        /// <summary>
        /// Gets or sets whether invalid lines should be skipped. Default is 'false'.
        /// </summary>
        public bool SkipInvalidLines
        {
            get { return skipInvalidLines; }
            set { skipInvalidLines = value; }
        }


        /// <summary>
        /// Gets or sets the size of the points. 
        /// </summary>
        public float PointSize
        {
            get { return pointSize; }
            set { pointSize = value; }
        }

        /// <summary>Does the actual work of reading the stream. Derived classes must implement this protected member.</summary>
        protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
        {
            UtilityEx.IsDefinedAtRuntime();
            fastRead(separatorsBis, worker, doWorkEventArgs);
        }

        private void fastRead(char[] separators, BackgroundWorker backgroundWorker, DoWorkEventArgs doWorkEventArgs)
        {
            bool completed = true;
            try
            {
                // ASCII decoding, so any byte above 127 is not read as itself.
                TextReader sr = new StreamReader(this.Stream, System.Text.Encoding.ASCII);

                List<float> vertices = new List<float>();
                List<byte> colors = new List<byte>();
                List<float> intensityValues = new List<float>();

                // detect how many and which columns have been supplied (XYZ, XYZI, XYZRGB)
                int col_count = 0;
                string currentLine;
                // Counts every line, comments included, so progress reaches less than 100% over
                // the data lines alone.
                int line_count = 0;

                while ((currentLine = sr.ReadLine()) != null)
                {
                    ++line_count;
                    if (!currentLine.StartsWith("#"))
                    {
                        string[] split = currentLine.Split(separators, StringSplitOptions.RemoveEmptyEntries);  

                        if (!skipInvalidLines || split.Length >= 3)
                        {
                            // The layout comes from the first usable line only: 4 fields mean
                            // intensity, 6 or more mean RGB, and any other count means XYZ only,
                            // e.g. 5 fields.
                            col_count = split.Length;

                            // at present XYZI || XYZRGB || XYZ are the only permutations managed by this method
                            if (col_count == 4)
                            {
                                // A fourth field that is not a number drops the file to XYZ only.
                                try { Convert.ToSingle(split[3], System.Globalization.CultureInfo.InvariantCulture); }
                                catch (Exception ex)
                                {
                                    errorLog.AppendLine(ex.Message);
                                    errorLog.AppendLine("Following columns will be skipped: ");
                                    col_count = 3;
                                }
                            }
                            else
                            {
                                if (col_count >= 6)
                                {
                                    try
                                    {
                                        // Colour fields must fit a byte, 0 to 255, otherwise the
                                        // file drops to XYZ only.
                                        Convert.ToByte(split[3]);
                                        Convert.ToByte(split[4]);
                                        Convert.ToByte(split[5]);
                                    }
                                    catch (Exception ex)
                                    {
                                        errorLog.AppendLine(ex.Message);
                                        errorLog.AppendLine("Following columns will be skipped: ");
                                        col_count = 3;
                                    }
                                }
                            }
                            // Only one line decides the layout; the loop ends here.
                            break;
                        }
                    }
                }

                // Counts the remaining lines so the total is known before parsing.
                while (sr.ReadLine() != null)
                    ++line_count;

                // The underlying stream is moved back to its start for the second pass.
                Stream.Position = 0;

                float intensity_max = 0;
                // Starting at float.MaxValue makes the first intensity become the minimum.
                float intensity_min = float.MaxValue;

                // Starting from the extreme values makes the first point set both corners of the
                // box.
                var min = Point3D.MaxValue;
                var max = Point3D.MinValue;

                int currentLineNumberLocal = 1;
                int lastWholePercentageValue = -1;

                while ((currentLine = sr.ReadLine()) != null)
                {
                    if (!currentLine.StartsWith("#"))
                    {
                        string[] split = currentLine.Split(separators, StringSplitOptions.RemoveEmptyEntries);

                        // Same line filter as the first pass, so the same lines are counted as
                        // points.
                        if (!skipInvalidLines || split.Length >= 3)
                        {
                            float x = Convert.ToSingle(split[0], System.Globalization.CultureInfo.InvariantCulture);
                            float y = Convert.ToSingle(split[1], System.Globalization.CultureInfo.InvariantCulture);
                            float z = Convert.ToSingle(split[2], System.Globalization.CultureInfo.InvariantCulture);

                            if (x < min.X) min.X = x;
                            if (y < min.Y) min.Y = y;
                            if (z < min.Z) min.Z = z;

                            if (x > max.X) max.X = x;
                            if (y > max.Y) max.Y = y;
                            if (z > max.Z) max.Z = z;
                            
                            vertices.Add(x);
                            vertices.Add(y);
                            vertices.Add(z);

                            if (col_count == 4)
                            {
                                // Negative intensities are taken by absolute value.
                                float tmpFloat = Math.Abs(Convert.ToSingle(split[3], System.Globalization.CultureInfo.InvariantCulture));

                                if (tmpFloat > intensity_max)
                                    intensity_max = tmpFloat;

                                if (tmpFloat < intensity_min)
                                    intensity_min = tmpFloat;

                                intensityValues.Add(tmpFloat);
                            }
                            else if (col_count >= 6)
                            {
                                // One byte per channel is added, so colors holds three entries per
                                // point.
                                colors.Add(Convert.ToByte(split[3]));
                                colors.Add(Convert.ToByte(split[4]));
                                colors.Add(Convert.ToByte(split[5]));
                            }
                            
                            // E.g. the 50th point of a 200-line file gives 25; progress is only
                            // reported when this whole percentage changes.
                            int newPercentageValue = (100 * currentLineNumberLocal) / line_count;
                            if (newPercentageValue != lastWholePercentageValue)
                            {
                                // Keeps the value between 0 and 100 before it is reported.
                                Utility.LimitRange(0, ref newPercentageValue, 100);

                                if (!UpdateProgressAndCheckCancelled(newPercentageValue, 100, ParsingText, backgroundWorker, doWorkEventArgs, false))
                                {
                                    completed = false;
                                    break;
                                }

                                lastWholePercentageValue = newPercentageValue;
                            }

                            currentLineNumberLocal++;
                        }
                    }
                }

                UpdateProgressTo100(ParsingText, backgroundWorker);

                if (col_count == 4)
                {
                    // One byte per point, scaled between the smallest and largest intensity seen.
                    foreach (float intensity in intensityValues)
                    {
                        colors.Add(UtilityEx.MapIntensityToByte(intensity, intensity_min, intensity_max));
                    }
                }

                if (completed)
                {
                    Result = true;
                    byte[] colorsOut = null;
                    // Without colour columns the cloud gets null colours.
                    if (colors.Count > 0) colorsOut = colors.ToArray();

                    FastPointCloud cloud;
                    if (PointSize > 0)
                        cloud = new FastPointCloud(vertices.ToArray(), colorsOut, PointSize);
                    else
                        cloud = new FastPointCloud(vertices.ToArray(), colorsOut);
                    // The box found while parsing is set directly on the cloud.
                    cloud.minBB = min;
                    cloud.maxBB = max;

                    cloud.UpdateBoundingBoxSphere();
                    cloud.RegenMode = regenType.CompileOnly;
                    Entities = new Entity[] { cloud };
                }
            }
            catch (Exception ex)
            {
                errorLog.AppendLine(ex.Message);
                errorLog.AppendLine();
                completed = false;
            }
            finally
            {
                CloseStream();
            }

            // A cancel or an exception leaves Result false and Entities unset here.
            Result = completed;
        }
    }
}
