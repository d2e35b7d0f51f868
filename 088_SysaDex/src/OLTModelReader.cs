/*
 * Reads a work or robot model file into an OLTModelFile of typed records. ReadModelFile loads the
 * lines with the configured encoding. Parse skips the first line, splits each remaining line on
 * commas and picks a record class from the first column. Each new record is filled by Set and
 * added to the list, but a code-30 or code-55 line that directly follows a record of the same code
 * is merged into it through Append. Read and record failures are logged with a work- or
 * robot-specific message and rethrown.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using OpenTK;

namespace SysaDex
{
    public class OLTModelReader
    {
        /// <summary>
        /// Decides which message texts are used and whether robot information lines are recognized.
        /// </summary>
        public bool IsWork;

        public OLTModelReader( bool iswork )
        {
            IsWork = iswork;
        }

        //モデルファイル読み込み
        public OLTModelFile ReadModelFile( string path )
        {
            List<string> lines = new List<string>();
            try
            {
                using ( var sr = new System.IO.StreamReader( path, System.Text.Encoding.GetEncoding( Consts.ModelFileEncoding ) ) )
                {
                    while ( sr.Peek() > -1 )
                    {
                        var line = sr.ReadLine();
                        line.Trim();
                        lines.Add( line );
                    }
                    sr.Close();
                }
            }
            catch ( Exception )
            {
                string msg;
                if ( IsWork )
                {
                    msg = Properties.Resources.ErrReadWorkFile;
                }
                else
                {
                    msg = Properties.Resources.ErrReadRobotFile;
                }
                Logger.SetErrorMessage( msg );
                throw;
            }
            return Parse( lines );
        }

        private OLTModelFile Parse( List<string> lines )
        {
            OLTModelFile omf = new OLTModelFile( IsWork );

            int lineno = 0;
            foreach ( string line in lines )
            {
                lineno++;
                // The skipped first line still counts, so lineno matches the line in the file.
                if ( lineno == 1 )
                {
                    continue;
                }
                // A blank line splits into a single empty column and becomes a no-op record.
                string[] splits = line.Split( new char[] { ',' } );
                if ( splits == null || splits.Length < 1 )
                {
                    continue;
                }
                // Only the immediately preceding record is a candidate for merging.
                OLTModelInfo last = null;
                if ( omf.Infos.Count > 0 )
                {
                    last = omf.Infos.Last();
                }
                OLTModelInfo curr = null;
                OLTModelInfo append = null;
                // Codes are compared as exact strings, so " 30" or "030" falls to the default
                // case.
                switch ( splits[0] )
                {
                    //位置情報
                    case "0":
                        curr = new OLTModelInfo0();
                        break;

                    //インデックスリスト
                    case "20":
                        curr = new OLTModelInfo20();
                        break;

                    //点リスト
                    case "21":
                        curr = new OLTModelInfo21();
                        break;

                    //形状情報
                    case "30":
                        if ( last != null && last.GetInfoType() == 30 )
                        {
                            append = last;
                        }
                        else
                        {
                            curr = new OLTModelInfo30();
                        }
                        break;

                    //フィーチャー情報
                    case "50":
                        curr = new OLTModelInfo50();
                        break;

                    //サーキュレートフレーム情報
                    case "55":
                        if ( last != null && last.GetInfoType() == 55 )
                        {
                            append = last;
                        }
                        else
                        {
                            curr = new OLTModelInfo55();
                        }
                        break;

                    //不要情報
                    default:
                        //ロボット図形ファイルのロボットタイプ情報
                        if ( !IsWork && splits[0].IndexOf( Consts.ModelFileRobotInfoHeader, StringComparison.OrdinalIgnoreCase ) >= 0 )
                        {
                            curr = new OLTModelInfoRobotInfo();
                            break;
                        }
                        // No-op records are still added, so any other line between two code-30
                        // lines stops the merge, and the second line starts a new record.
                        curr = new OLTModelInfoNop();
                        break;
                }
                if ( curr != null || append != null )
                {
                    try
                    {
                        if ( curr != null )
                        {
                            curr.Set( omf, lineno, splits );
                            omf.Infos.Add( curr );
                        }
                        else
                        {
                            append.Append( omf, lineno, splits );
                        }
                    }
                    catch ( Exception )
                    {
                        // Any exception from Set or Append, parse errors included, is logged with
                        // the file kind and line number before being rethrown.
                        Logger.SetErrorMessage( GetModelFilePositionForLog( omf.IsWorkFile, lineno ) + Properties.Resources.ErrModelFileInvalid );
                        throw;
                    }
                }
            }
            return omf;
        }

        //XYZ軸かどうか
        public static bool RoundAxisXYZ( ref Vector3d vec )
        {
            // A zero vector normalizes to NaN components, so it never matches an axis and the
            // method returns false.
            vec = Vector3d.Normalize( vec );
            Vector3d[] axes = new Vector3d[]{ 
                Vector3d.UnitX, Vector3d.UnitY, Vector3d.UnitZ,
                -Vector3d.UnitX, -Vector3d.UnitY, -Vector3d.UnitZ,
            };
            int length = axes.Length;
            for ( int i = 0; i < length; i++ )
            {
                // A vector within 1e-6 of an axis is replaced by that exact axis. (1, 1, 0)
                // matches none and is left normalized as (0.707, 0.707, 0).
                if ( ( vec - axes[i] ).Length <= 1e-6 )
                {
                    vec = axes[i];
                    return true;
                }
            }

            //未検出
            return false;
        }

        /// <summary>
        /// Picks the work or robot position format and fills in the line number.
        /// </summary>
        public static string GetModelFilePositionForLog( bool iswork, int lineNo )
        {
            if ( iswork )
            {
                return string.Format( Properties.Resources.LogWorkFilePos, lineNo );
            }
            else
            {
                return string.Format( Properties.Resources.LogRobotFilePos, lineNo );
            }
        }
    }

}
