/*
 * Defines one record class per line type of a comma-separated model file. Each subclass reports
 * its code through GetInfoType and reads its columns in Set; the shape and frame records also
 * absorb continuation lines through Append, while the base Set and Append do nothing. The position
 * record swaps Y and Z in its coordinates with MathUtil.LeftToRight and validates mount, kind,
 * axis and layer, reporting errors or warnings through Logger with the file position. The index,
 * point, shape, feature and frame records carry mesh data, color and transforms for the part
 * opened by the preceding position record.
 */
using System;
using System.Collections.Generic;
using OpenTK;

namespace SysaDex
{
    public abstract class OLTModelInfo
    {
        /// <summary>
        /// OLTModelFile and OLTModelReader branch on this code. Parsed records return the code from
        /// their first column, ignored lines return -1, and the robot information line returns -2.
        /// </summary>
        public abstract int GetInfoType();

        //モデルファイルの行から指定された情報を設定
        public virtual void Set( OLTModelFile modelFile, int lineNo, string[] columns ) { }

        //モデルファイルの行を情報の最後に追加する
        public virtual void Append( OLTModelFile modelFile, int lineNo, string[] columns ) { }
    }

    //どんな情報でもない
    public class OLTModelInfoNop : OLTModelInfo
    {
        public override int GetInfoType()
        {
            return -1;
        }        
    }

    public class OLTModelInfoRobotInfo : OLTModelInfo
    {
        public string RobotType;
        public Vector3d XYZ;
        public Vector3d ABC;

        public OLTModelInfoRobotInfo()
        {
            RobotType = "";
            XYZ = Vector3d.Zero;
            ABC = Vector3d.Zero;
        }

        public override int GetInfoType()
        {
            return -2;
        }

        public override void Set( OLTModelFile modelFile, int lineNo, string[] columns )
        {
            // The robot type is the trimmed text after Consts.ModelFileRobotInfoHeader in column
            // 0.
            int index = columns[0].IndexOf( Consts.ModelFileRobotInfoHeader ) + Consts.ModelFileRobotInfoHeader.Length;
            RobotType = columns[0].Substring( index, columns[0].Length - index );
            RobotType = RobotType.Trim();
            // XYZ is kept as read, without the Y/Z swap that other records apply.
            XYZ.X = double.Parse( columns[1].Trim() );
            XYZ.Y = double.Parse( columns[2].Trim() );
            XYZ.Z = double.Parse( columns[3].Trim() );
            // Angles are read in degrees from columns 6, 4 and 7, into X, Y and Z in that order,
            // and converted to radians; column 5 is not read.
            ABC.X = MathUtil.DegreeToRadian( double.Parse( columns[6].Trim() ) );
            ABC.Y = MathUtil.DegreeToRadian( double.Parse( columns[4].Trim() ) );
            ABC.Z = MathUtil.DegreeToRadian( double.Parse( columns[7].Trim() ) );
        }
    }

    //0：位置情報
    public class OLTModelInfo0 : OLTModelInfo
    {
        public bool FromWorkFile;
        public int LineNo;
        public string Name;
        public int Mount;
        public int Kind;
        public int Axis;
        public int RobotNo;
        public Vector3d Pos;
        public Vector3d Vec;
        public double Alpha;
        public int Layer;

        public OLTModelInfo0()
        {
            FromWorkFile = true;
            LineNo = 0;
            Name = "";
            Mount = 0;
            Kind = 0;
            Axis = 0;
            // Alpha 1 means opaque, and the direction defaults to the Z axis.
            Alpha = 1.0;
            Layer = 0;
            RobotNo = 0;
            Pos = Vector3d.Zero;
            Vec = Vector3d.UnitZ;
        }

        public override int GetInfoType()
        {
            return 0;
        }

        public bool IsTranslucent()
        {
            // Values within 0.005 of either end count as not translucent, so 0.5 is translucent
            // while 0.999 and 0.0 are not.
            if ( Alpha >= 0.005 && Alpha <= 0.995 )
            {
                return true;
            }
            return false;
        }

        public override void Set( OLTModelFile modelFile, int lineNo, string[] columns )
        {
            // Columns read: 1 name, 2 mount, 3 kind, 4 axis, 6 alpha, 7 layer, 12 robot number, 13
            // to 15 position and 16 to 18 direction. Columns 5 and 8 to 11 are ignored.
            FromWorkFile = modelFile.IsWorkFile;
            LineNo = lineNo;
            Name = columns[1].Trim();
            Mount = int.Parse( columns[2].Trim() );
            Kind = int.Parse( columns[3].Trim() );
            Axis = int.Parse( columns[4].Trim() );
            Alpha = double.Parse( columns[6].Trim() );
            Layer = int.Parse( columns[7].Trim() );
            RobotNo = int.Parse( columns[12].Trim() );
            Pos.X = double.Parse( columns[13].Trim() );
            Pos.Y = double.Parse( columns[14].Trim() );
            Pos.Z = double.Parse( columns[15].Trim() );
            Pos = MathUtil.LeftToRight( Pos );
            Vec.X = double.Parse( columns[16].Trim() );
            Vec.Y = double.Parse( columns[17].Trim() );
            Vec.Z = double.Parse( columns[18].Trim() );
            Vec = MathUtil.LeftToRight( Vec );

            //モデルファイル警告チェック
            string modelFilePos = OLTModelReader.GetModelFilePositionForLog( modelFile.IsWorkFile, lineNo );

            //ワーク図形ファイル, ロボット図形ファイル共通の警告チェック
            if ( Layer < 0 || Layer > 6 )
            {
                // A layer outside 0 to 6 only produces a warning, and parsing continues.
                Logger.PrintWarnMessage( modelFilePos + string.Format( Properties.Resources.LogInvalidLayer, Layer ) );
            }

            //取り付け番号がマイナスです
            if ( Mount < 0 )
            {
                Logger.SetErrorMessageAndThrow( modelFilePos + string.Format( Properties.Resources.ErrMountValueMinus, Mount ) );
            }

            //ワーク図形ファイル, ロボット図形ファイル共通のエラーチェック
            //kindとaxisが整合しているかチェック
            if ( Kind == 1 || Kind == 2 )
            {
                // For axes 1 to 11, a work file rejects axes 1 to 8 and only logs information for
                // axis 9, while a robot file rejects axes 10 and 11. The next check requires kind
                // 1 for axes 1 to 6 and 10 to 11 and kind 2 for axes 7 to 9, so kind 2 with axis 3
                // is rejected. Axes outside 1 to 11 skip all of this.
                if ( Axis >= 1 && Axis <= 11 )
                {
                    if ( FromWorkFile )
                    {
                        //ワーク図形ファイルのみ
                        if ( Axis == 9 )
                        {//T軸が来たら正常.tmpで出力できない.
                            Logger.PrintInfoMessage( modelFilePos + Properties.Resources.LogWorkFileHasAxisT );
                        }
                        else
                        {
                            if ( Axis >= 1 && Axis <= 8 )
                            {
                                Logger.SetErrorMessageAndThrow( modelFilePos + string.Format( Properties.Resources.ErrWorkFileInvalidAxis, Axis ) );
                            }
                        }
                    }
                    else
                    {
                        //ロボット図形ファイルのみ
                        if ( Axis >= 10 && Axis <= 11 )
                        {
                            Logger.SetErrorMessageAndThrow( modelFilePos + string.Format( Properties.Resources.ErrRobotFileInvalidAxis, Axis ) );
                        }
                    }

                    //kindとaxisが整合しているかチェック
                    bool isInvalid = false;
                    if ( Axis >= 1 && Axis <= 6 )
                    {//XYZ軸
                        if ( Kind != 1 )
                        {
                            isInvalid = true;
                        }
                    }
                    else if ( Axis >= 7 && Axis <= 9 )
                    {//R,S,T軸
                        if ( Kind != 2 )
                        {
                            isInvalid = true;
                        }
                    }
                    else if ( Axis >= 10 && Axis <= 11 )
                    {//U,V軸
                        if ( Kind != 1 )
                        {
                            isInvalid = true;
                        }
                    }
                    if ( isInvalid )
                    {
                        Logger.SetErrorMessageAndThrow( modelFilePos + string.Format( Properties.Resources.ErrModelFileInvalidKindAxis, Kind, Axis ) );
                    }
                }
            }

            //ワーク図形ファイルのみのエラーチェック
            if ( Kind == 4 && FromWorkFile )
            {//トーチがワーク図形ファイルにある
                Logger.SetErrorMessageAndThrow( modelFilePos + Properties.Resources.ErrTorchInWorkFile );
            }

            //Yobi1確認
            if ( Kind == 1 && Axis == 1 && RobotNo != 1 && RobotNo != 2 )
            {
                // This check applies only to kind 1 with axis 1, and a robot number other than 1
                // or 2 gives a warning, not an error.
                Logger.PrintWarnMessage( modelFilePos + string.Format( Properties.Resources.LogYobi1, RobotNo ) );
            }

            if ( Kind == 1 || Kind == 2 )
            {
                // RoundAxisXYZ normalizes Vec in place and snaps it to an exact unit axis when it
                // lies within 1e-6 of one. For example, (0, 0, -2) becomes (0, 0, -1).
                if ( Axis >= 1 && Axis <= 11 )
                {
                    //XYZ軸かどうか
                    if ( !OLTModelReader.RoundAxisXYZ( ref Vec ) )
                    {
                        //Vecが正規化されたのでこれ以降は使用不可
                        Logger.PrintWarnMessage( OLTModelReader.GetModelFilePositionForLog( modelFile.IsWorkFile, lineNo ) + Properties.Resources.LogAxisNotXYZ );
                    }
                }
            }
        }
    }

    //20：インデックスリスト
    public class OLTModelInfo20 : OLTModelInfo
    {
        public List<int> Indices;

        public OLTModelInfo20()
        {
            Indices = new List<int>();
        }

        public override int GetInfoType()
        {
            return 20;
        }

        public override void Set( OLTModelFile modelFile, int lineNo, string[] columns )
        {
            // Clearing first makes Set replace earlier content; column 0 holds the record code, so
            // the indices start at column 1.
            Indices.Clear();
            int indexCount = columns.Length - 1;
            for ( int i = 0; i < indexCount; i++ )
            {
                int index = int.Parse( columns[1 + i].Trim() );
                Indices.Add( index );
            }

            //モデルファイルチェック
            bool isInvalid = true;
            // The line is accepted only if it has at least four indices, ends with a negative
            // value, and places each negative value at least four positions after the previous one
            // (position 3 or later for the first). So 0, 1, 2, -3 passes, but 0, 1, -2, ... fails
            // at position 2. Any failure goes through Logger.ThrowErrorException.
            if ( indexCount < 4 || Indices[indexCount - 1] >= 0 )
            {//最後は負になっているはず
                isInvalid = false;
            }
            int startNegIndex = -1;
            for ( int i = 0; i < indexCount; i++ )
            {
                if ( Indices[i] < 0 )
                {
                    if ( i - startNegIndex < 4 )
                    {//最低4つ必要
                        isInvalid = false;
                        break;
                    }
                    startNegIndex = i;
                }
            }
            if ( !isInvalid )
            {
                Logger.ThrowErrorException();
            }
        }
    }

    //21：点リスト
    public class OLTModelInfo21 : OLTModelInfo
    {
        public List<Vector3d> Points;

        public OLTModelInfo21()
        {
            Points = new List<Vector3d>();
        }

        public override int GetInfoType()
        {
            return 21;
        }

        public override void Set( OLTModelFile modelFile, int lineNo, string[] columns )
        {
            Points.Clear();
            // The columns after the code must form X, Y, Z triples: seven columns give six values
            // and two points, while eight columns are rejected.
            int ptNum = ( columns.Length - 1 ) / 3;
            if ( ptNum * 3 != ( columns.Length - 1 ) )
            {
                Logger.ThrowErrorException();
            }
            for ( int i = 0; i < ptNum; i++ )
            {
                Vector3d pos = new Vector3d( 0, 0, 0 );
                pos.X = double.Parse( columns[1 + i * 3].Trim() );
                pos.Y = double.Parse( columns[1 + i * 3 + 1].Trim() );
                pos.Z = double.Parse( columns[1 + i * 3 + 2].Trim() );
                // Each point gets the same Y/Z swap as a position record.
                pos = MathUtil.LeftToRight( pos );
                Points.Add( pos );
            }
        }
    }

    //30：形状情報
    public class OLTModelInfo30 : OLTModelInfo
    {
        public List<int> Indices;

        public OLTModelInfo30()
        {
            Indices = new List<int>();
        }

        public override int GetInfoType()
        {
            return 30;
        }

        public override void Set( OLTModelFile modelFile, int lineNo, string[] columns )
        {
            Indices.Clear();
            // Set starts a new list while Append extends it, so the reader can merge consecutive
            // code-30 lines into one record.
            Append( modelFile, lineNo, columns );
        }

        public override void Append( OLTModelFile modelFile, int lineNo, string[] columns )
        {
            int indexCount = columns.Length - 1;
            for ( int j = 0; j < indexCount; j++ )
            {
                int index = int.Parse( columns[1 + j].Trim() );
                // Negative values are dropped, so "30,0,1,2,-1" contributes 0, 1 and 2.
                if ( index >= 0 )
                {
                    Indices.Add( index );
                }
            }
        }
    }

    //50：フィーチャー情報
    public class OLTModelInfo50 : OLTModelInfo
    {
        public bool Solid;
        public int Diffuse;

        public OLTModelInfo50()
        {
            Solid = true;
            Diffuse = 0;
        }

        public override int GetInfoType()
        {
            return 50;
        }

        public override void Set( OLTModelFile modelFile, int lineNo, string[] columns )
        {
            // Columns 1 and 3 are parsed as hexadecimal, and column 2 is not read. A zero in
            // column 1 makes the part not solid, which only produces a warning.
            Solid = ( Convert.ToInt32( columns[1].Trim(), 16 ) == 0 ? false : true );
            Diffuse = Convert.ToInt32( columns[3].Trim(), 16 );
            if ( !Solid )
            {//透明部品
                Logger.PrintWarnMessage( OLTModelReader.GetModelFilePositionForLog( modelFile.IsWorkFile, lineNo ) + Properties.Resources.LogPartNotSolid );
            }
        }

        public static Vector3d ToColorRGB( int color )
        {
            Vector3d rgb;
            // Splits a packed red-green-blue integer into channels scaled to 0..1. For example,
            // 0xFF8000 gives 255, 128 and 0, which is (1.0, 0.502, 0.0).
            int r = color / 256 / 256;
            int g = ( color - r * 256 * 256 ) / 256;
            int b = ( color - r * 256 * 256 - g * 256 );
            rgb.X = r / 255.0;
            rgb.Y = g / 255.0;
            rgb.Z = b / 255.0;
            return rgb;
        }
    }

    //55：サーキュレートフレーム情報
    public class OLTModelInfo55 : OLTModelInfo
    {
        public Matrix4d Matrix;

        public OLTModelInfo55()
        {
            Matrix = Matrix4d.Identity;
        }

        public override int GetInfoType()
        {
            return 55;
        }

        public override void Set( OLTModelFile modelFile, int lineNo, string[] columns )
        {
            Matrix = CreateMatrix( columns );
        }

        public override void Append( OLTModelFile modelFile, int lineNo, string[] columns )
        {
            // Each continuation line's matrix is multiplied on the left of the accumulated one, so
            // lines A then B give B * A.
            Matrix = Matrix4d.Mult( CreateMatrix( columns ), Matrix );
        }

        private Matrix4d CreateMatrix( string[] columns )
        {
            Matrix4d m = Matrix4d.Identity;
            // Reads columns 1 to 16 in row-major order, so columns 13 to 15 fill Row3.Xyz, then
            // applies the Y/Z swap.
            double[] mat = new double[16];
            for ( int i = 0; i < 16; i++ )
            {
                mat[i] = double.Parse( columns[1 + i].Trim() );
            }
            m.Row0 = new Vector4d( mat[0], mat[1], mat[2], mat[3] );
            m.Row1 = new Vector4d( mat[4], mat[5], mat[6], mat[7] );
            m.Row2 = new Vector4d( mat[8], mat[9], mat[10], mat[11] );
            m.Row3 = new Vector4d( mat[12], mat[13], mat[14], mat[15] );
            m = MathUtil.LeftToRight( m );
            return m;
        }
    }

}
