/*
 * Converts a list of teaching points into ITL text, written as UTF-8 without a byte order mark.
 * The setting's header lines come first. Then, for each point, the rule matching its interpolation
 * name supplies template lines, with the method, step number and axis count filled in. If that
 * rule names a UV steady rule and the positioner U/V angles stayed within the configured threshold
 * since the previous matched point, the steady rule's lines are written instead. Config,
 * itlSetting, TeachingPoints and OutputFile must all be set before WriteITLFile is called.
 */
using System;
using System.Text;

namespace SysaDex
{
    public class ITLFileWriter
    {
		public string OutputFile;
        public WPTXTFile TeachingPoints;
        public ITLSetting itlSetting;
        public ConfigData Config;

        public int MaxAxis;

        public ITLFileWriter()
		{
            OutputFile = "";
            TeachingPoints = null;
            itlSetting = null;
            // Written as text into the max-axis placeholder of every emitted template line.
            MaxAxis = 6; // default value
		}

        public void WriteITLFile()
        {
            System.IO.StreamWriter sw = null;
            try
            {
                double uvChangeThreshold = Config.UVChangeThreshold;


                System.Text.UTF8Encoding UTF8EncodingNoBOM = new System.Text.UTF8Encoding(false);
                // The false argument overwrites any existing output file instead of appending to
                // it.
                sw = new System.IO.StreamWriter(OutputFile, false, UTF8EncodingNoBOM);

                // write header
                if (itlSetting.Headers != null)
                {
                    foreach (string header in itlSetting.Headers)
                    {
                        sw.WriteLine(header);
                    }
                }

                // write body
                int uvBeforeIndex = -1;
                int count = TeachingPoints.Points.Count;
                for (int pointNo=0; pointNo<count; ++pointNo)
                {
                    WPTXTData point = TeachingPoints.Points[pointNo];

                    string strStepNo = point.No.ToString();
                    string strMaxAxis = MaxAxis.ToString();

                    // search rule
                    ITLRule rule = itlSetting.SearchRule(point.Interpolation);
                    // Points whose interpolation name has no rule produce no output and do not
                    // affect UV tracking.
                    if (rule == null)
                    {
                        // no matched rule, skip the teaching point
                        continue;
                    }

                    ITLRule uvSteadyRule = null;
                    if (!String.IsNullOrEmpty(rule.UVSteady))
                    {
                        uvSteadyRule = itlSetting.SearchRule(rule.UVSteady);
                    }

                    bool bNeedUVChange = false;
                    if (uvSteadyRule == null)
                    {
                        // no UV steady rule, always print tool UV change
                        bNeedUVChange = true;
                    }
                    else if (uvBeforeIndex < 0)
                    {
                        // no information about UV position, always print tool UV change
                        bNeedUVChange = true;
                    }
                    else
                    {
                        // check UV change
                        WPTXTData uvBeforePoint = TeachingPoints.Points[uvBeforeIndex];
                        double uBefore = uvBeforePoint.Point.PositionerAngle.X;
                        double vBefore = uvBeforePoint.Point.PositionerAngle.Y;

                        double uCurrent = point.Point.PositionerAngle.X;
                        double vCurrent = point.Point.PositionerAngle.Y;

                        // Each axis is checked separately against the threshold. Example: with a
                        // threshold of 0.5 and a previous U of 10.0, a current U of 10.3 (V
                        // unchanged) means no change, so the steady rule is used; a current U of
                        // 10.6 forces a change.
                        if ((Math.Abs(uCurrent - uBefore) > uvChangeThreshold)
                            || (Math.Abs(vCurrent - vBefore) > uvChangeThreshold))
                        {
                            bNeedUVChange = true;
                        }
                    }

                    // backup current uv angle
                    uvBeforeIndex = pointNo;

                    // select target rule
                    ITLRule outRule = rule;
                    // The steady rule replaces the output only when it exists and no UV change was
                    // detected.
                    if ((uvSteadyRule != null) && (!bNeedUVChange))
                    {
                        outRule = uvSteadyRule; // use UV steady rule
                    }

                    // write ITL instructions;
                    foreach (string itlLine in outRule.ITL)
                    {
                        string str = itlLine;

                        // The method placeholder always takes the matched rule's Method, even when
                        // the steady rule's lines are printed.
                        str = str.Replace(Consts.ITLPlaceholderMethod, rule.Method);
                        str = str.Replace(Consts.ITLPlaceholderStepNo, strStepNo);
                        str = str.Replace(Consts.ITLPlaceholderMaxAxis, strMaxAxis);

                        sw.WriteLine(str);
                    }
                }

                // If an exception is thrown before this line the writer is closed in the finally block.
                sw.Close();
            }
            catch (Exception exception)
            {
                throw;
            }
            finally
            {
                // Covers the exception path, so the file handle is released even when writing
                // fails partway.
                if (sw != null)
                {
                    sw.Close();
                }
            }
        }
	}
}
