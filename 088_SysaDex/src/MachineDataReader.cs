/*
 * Loads a machine data text file into a MachineData object that holds per-axis limits.
 * ReadMachineData reads every line with the configured encoding and passes the list to Parse.
 * Parse keeps only "No.<number> <value>" lines whose number falls in one of three ranges, requires
 * every one of them, and fills the limits through SetAxisLimit. Numbers 351 to 372 give a minimum
 * and maximum for each of eleven axes, 593 to 603 give one speed per axis, and 666 gives a count
 * shared by every acceleration.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SysaDex
{
    public class MachineDataReader
    {
        /// <summary>
        /// First of 22 numbers, read as alternating minimum and maximum values, two per axis.
        /// </summary>
        private const int MinMaxStartNo = 351;
        /// <summary>
        /// First of 11 speed numbers, one per axis, in the same axis order as the min/max pairs.
        /// </summary>
        private const int SpeedStartNo = 593;
        /// <summary>
        /// The only number parsed as an integer; it is the divisor in every axis acceleration.
        /// </summary>
        private const int AccelerationNo = 666;

        public MachineData ReadMachineData( string path )
        {
            List<string> lines = new List<string>();
            try
            {
                var sr = new System.IO.StreamReader( path, Encoding.GetEncoding( Consts.MachineDataFileEncoding ) );
                while ( sr.Peek() > -1 )
                {
                    var line = sr.ReadLine();
                    line.Trim();
                    lines.Add( line );
                }
                sr.Close();
            }
            catch ( Exception )
            {
                // The resource message is recorded first, and the bare throw then rethrows the
                // original exception with its stack.
                Logger.SetErrorMessage( Properties.Resources.ErrReadMachineData );
                throw;
            }
            return Parse( lines );
        }

        private MachineData Parse( List<string> lines )
        {
            // Maps each data number to its value; if a number appears twice in the file, the later
            // line overwrites the earlier one.
            Dictionary<int, object> dic = new Dictionary<int, object>();
            int no = 0;
            int lineNo = 0;
            foreach ( var line in lines )
            {
                lineNo++;
                try
                {
                    // Splits on spaces and tabs and drops empty pieces, so "No.351   -100.5" gives
                    // ["No.351", "-100.5"] however it is spaced.
                    var splits = line.Split( new char[] { ' ', '\t' } ).Select( x => x.Trim() ).Where( x => !string.IsNullOrWhiteSpace( x ) );
                    if ( splits == null )
                    {
                        continue;
                    }
                    var arr = splits.ToArray();
                    if ( arr == null || arr.Length < 2 )
                    {
                        continue;
                    }
                    if ( !arr[0].StartsWith( "No.", StringComparison.OrdinalIgnoreCase ) )
                    {
                        continue;
                    }

                    // The text after "No." must be a base-10 integer: "No.351" gives 351, while
                    // "No.x" throws and is reported with its line number below.
                    no = Convert.ToInt32( arr[0].Substring( 3 ), 10 );
                    int intrestNo = IsInterestNo( no );
                    if ( intrestNo != 1 && intrestNo != 2 )
                    {
                        continue;
                    }
                    if ( intrestNo == 1 )
                    {
                        double val = Convert.ToDouble( arr[1] );
                        dic[no] = val;
                    }
                    else
                    {
                        int val = Convert.ToInt32( arr[1] );
                        dic[no] = val;
                    }
                }
                catch ( Exception )
                {
                    // lineNo is 1-based and counts skipped lines too, so it matches the line in
                    // the file.
                    Logger.SetErrorMessage( string.Format( Properties.Resources.ErrParseMachineData, lineNo ) );
                    throw;
                }
            }
            MachineData md = new MachineData();
            var mins = new double[22];
            // The first missing required number is reported by its number through
            // SetErrorMessageAndThrow.
            for ( int i = 0; i < 22; i++ )
            {
                no = MinMaxStartNo + i;
                if ( !dic.ContainsKey( no ) )
                {
                    Logger.SetErrorMessageAndThrow( string.Format( Properties.Resources.ErrMachineDataNoNotExist, no ) );
                }
                mins[i] = Convert.ToDouble( dic[no] );
            }
            var speeds = new double[11];
            for ( int i = 0; i < 11; i++ )
            {
                no = SpeedStartNo + i;
                if ( !dic.ContainsKey( no ) )
                {
                    Logger.SetErrorMessageAndThrow( string.Format( Properties.Resources.ErrMachineDataNoNotExist, no ) );
                }
                speeds[i] = Convert.ToDouble( dic[no] );
            }
            no = AccelerationNo;
            if ( !dic.ContainsKey( no ) )
            {
                Logger.SetErrorMessageAndThrow( string.Format( Properties.Resources.ErrMachineDataNoNotExist, no ) );
            }
            var accCnt = Convert.ToInt32( dic[no] );
            // Axis k takes mins[2k] as minimum, mins[2k+1] as maximum and speeds[k] as speed. So
            // No.353, No.354 and No.594 fill AxisLimits[1], and the last five pairs go to R, S, T,
            // U and V.
            SetAxisLimit( mins[0], mins[1], speeds[0], accCnt, ref md.AxisLimits[0] );
            SetAxisLimit( mins[2], mins[3], speeds[1], accCnt, ref md.AxisLimits[1] );
            SetAxisLimit( mins[4], mins[5], speeds[2], accCnt, ref md.AxisLimits[2] );
            SetAxisLimit( mins[6], mins[7], speeds[3], accCnt, ref md.AxisLimits[3] );
            SetAxisLimit( mins[8], mins[9], speeds[4], accCnt, ref md.AxisLimits[4] );
            SetAxisLimit( mins[10], mins[11], speeds[5], accCnt, ref md.AxisLimits[5] );
            SetAxisLimit( mins[12], mins[13], speeds[6], accCnt, ref md.RSTDef.R );
            SetAxisLimit( mins[14], mins[15], speeds[7], accCnt, ref md.RSTDef.S );
            SetAxisLimit( mins[16], mins[17], speeds[8], accCnt, ref md.RSTDef.T );
            SetAxisLimit( mins[18], mins[19], speeds[9], accCnt, ref md.UVDef.U );
            SetAxisLimit( mins[20], mins[21], speeds[10], accCnt, ref md.UVDef.V );
            return md;
        }

        /// <summary>
        /// Returns 1 for 351 to 372 and for 593 to 603 (stored as double), 2 for 666 (stored as
        /// int), and 0 otherwise (line skipped).
        /// </summary>
        private int IsInterestNo( int no )
        {
            if ( no >= MinMaxStartNo && no < 351 + 22 )
            {
                return 1;
            }
            if ( no >= SpeedStartNo && no < 593 + 11 )
            {
                return 1;
            }
            if ( no == AccelerationNo )
            {
                return 2;
            }
            return 0;
        }

        private void SetAxisLimit( double min, double max, double speed, int accelerationCount, ref AxisLimit axisLimit )
        {
            // Speed 1000 with count 50 gives 1000 * 200 / 50 = 4000. The division is done in
            // double, so a count of 0 gives infinity or NaN rather than an exception.
            double acc = speed * 200 / accelerationCount;
            axisLimit.Min = min;
            axisLimit.Max = max;
            axisLimit.Speed = speed;
            axisLimit.Acceleration = acc;
        }
    }

}
