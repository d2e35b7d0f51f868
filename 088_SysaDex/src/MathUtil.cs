/*
 * Coordinate and geometry helpers built on OpenTK double-precision types. The LeftToRight pair
 * swaps the Y and Z axes of vectors and matrices. EulerToMatrix and MatrixToAngles convert between
 * three radian angles and the upper-left 3x3 block of a matrix. WorldToWork composes two pivot
 * rotations with a work matrix and inverts the result. CalcLineLineInt finds the closest point
 * between two lines, and DoubleToString formats numbers with trailing decimal zeros trimmed.
 */
using System;
using OpenTK;

namespace SysaDex
{
    public class MathUtil
    {
        public static Vector3d LeftToRight( Vector3d left )
        {
            // (1, 2, 3) becomes (1, 3, 2); applying the swap twice restores the input.
            Vector3d right = new Vector3d( left.X, left.Z, left.Y );
            return right;
        }

        public static Matrix4d LeftToRight( Matrix4d left )
        {
            // Swapping rows 1 and 2, then the Y and Z entries of every row, applies the same swap
            // on both sides. This converts both the rotation block and the translation in Row3,
            // while the W column only follows the row swap.
            Matrix4d right = left;
            right.Row1 = left.Row2;
            right.Row2 = left.Row1;
            right.Row0.Xyz = LeftToRight( right.Row0.Xyz );
            right.Row1.Xyz = LeftToRight( right.Row1.Xyz );
            right.Row2.Xyz = LeftToRight( right.Row2.Xyz );
            right.Row3.Xyz = LeftToRight( right.Row3.Xyz );
            return right;
        }

        public static double DegreeToRadian( double degree )
        {
            return degree / 180.0 * Math.PI;
        }

        public static Matrix4d EulerToMatrix( double angA, double angB, double angC )
        {
            double cosA = Math.Cos( angA );
            double sinA = Math.Sin( angA );
            double cosB = Math.Cos( angB );
            double sinB = Math.Sin( angB );
            double cosC = Math.Cos( angC );
            double sinC = Math.Sin( angC );
            double r00 = cosA * sinB * cosC + sinA * sinC;
            double r01 = sinA * sinB * cosC - cosA * sinC;
            double r02 = -cosB * cosC;
            double r10 = cosA * sinB * sinC - sinA * cosC;
            double r11 = sinA * sinB * sinC + cosA * cosC;
            double r12 = -cosB * sinC;
            double r20 = cosA * cosB;
            double r21 = sinA * cosB;
            double r22 = sinB;
            // Starting from identity leaves Row3 and the W column untouched, so the result carries
            // no translation.
            Matrix4d m = Matrix4d.Identity;
            m.Row0.Xyz = new Vector3d( r00, r01, r02 );
            m.Row1.Xyz = new Vector3d( r10, r11, r12 );
            m.Row2.Xyz = new Vector3d( r20, r21, r22 );
            return m;
        }

        public static Matrix4d WorldToWork( Vector3d pos1, Vector3d vec1, double ang1, Vector3d pos2, Vector3d vec2, double ang2, Matrix4d matWork )
        {
            Matrix4d pavc1_t1 = Matrix4d.CreateTranslation( pos1 );
            Matrix4d pavc1_t0 = Matrix4d.CreateTranslation( -pos1 );
            Matrix4d pavc1_r = Matrix4d.Identity;
            // CreateFromAxisAngle normalizes its axis, so a zero axis, like a zero angle, keeps
            // the identity rotation.
            if ( ang1 != 0.0 && vec1 != Vector3d.Zero )
            {
                pavc1_r = Matrix4d.CreateFromAxisAngle( vec1, ang1 );
            }
            Matrix4d pavc2_t1 = Matrix4d.CreateTranslation( pos2 );
            Matrix4d pavc2_t0 = Matrix4d.CreateTranslation( -pos2 );
            Matrix4d pavc2_r = Matrix4d.Identity;
            if ( ang2 != 0.0 && vec2 != Vector3d.Zero )
            {
                pavc2_r = Matrix4d.CreateFromAxisAngle( vec2, ang2 );
            }

            // With OpenTK's row vectors, the final product transforms a point first by matWork,
            // then rotates it about the axis through pos2, then about the axis through pos1. Each
            // T(p) R T(-p) triple rotates about a point rather than the origin, and the inverse
            // undoes the whole chain.
            Matrix4d m = pavc1_t1;
            Matrix4d.Mult( ref pavc1_r, ref m, out m );
            Matrix4d.Mult( ref pavc1_t0, ref m, out m );
            Matrix4d.Mult( ref pavc2_t1, ref m, out m );
            Matrix4d.Mult( ref pavc2_r, ref m, out m );
            Matrix4d.Mult( ref pavc2_t0, ref m, out m );
            Matrix4d.Mult( ref matWork, ref m, out m );
            m = Matrix4d.Invert( m );

            return m;
        }

        public static void MatrixToAngles( Matrix4d mat, out double angA, out double angB, out double angC )
        {
            double mat00 = mat.Row0.X;
            double mat01 = mat.Row0.Y;
            double mat02 = mat.Row0.Z;
            double mat10 = mat.Row1.X;
            double mat11 = mat.Row1.Y;
            double mat20 = mat.Row2.X;
            double mat21 = mat.Row2.Y;
            // C comes from the first two entries of Row0, B from -Row0.Z against Row0 turned by C,
            // and A from Row1 and Row2 entries turned by C. All three lie in Atan2's range, and
            // the identity matrix gives 0, 0, 0.
            angC = Math.Atan2( mat01, mat00 );
            angB = Math.Atan2( -mat02, mat00 * Math.Cos( angC ) + mat01 * Math.Sin( angC ) );
            angA = Math.Atan2( mat20 * Math.Sin( angC ) - mat21 * Math.Cos( angC ), mat11 * Math.Cos( angC ) - mat10 * Math.Sin( angC ) );
        }

        public static Vector3d CalcLineLineInt( Vector3d pos1, Vector3d vec1, Vector3d pos2, Vector3d vec2 )
        {
            // Solves the two normal equations of the squared distance between pos1 + t * vec1 and
            // pos2 + s * vec2 by Cramer's rule. It returns the point on the first line closest to
            // the second, which is their intersection when the lines cross.
            double sol1 = Vector3d.Dot( vec1, vec1 );
            double sol2 = Vector3d.Dot( vec1, vec2 );
            double sol3 = Vector3d.Dot( vec2, vec2 );
            Vector3d vecCalcValue = Vector3d.Subtract( pos1, pos2 );
            double calcValue1 = Vector3d.Dot( vecCalcValue, vec1 );
            double calcValue2 = Vector3d.Dot( vecCalcValue, vec2 );
            double vec1_vec1 = -sol1;
            double vec1_vec2 = sol2;
            double h1 = calcValue1;
            double vec2_vec1 = -sol2;
            double vec2_vec2 = sol3;
            double h2 = calcValue2;
            double det = vec1_vec1 * vec2_vec2 - vec1_vec2 * vec2_vec1;
            // A near-zero determinant means parallel lines or a zero direction, where no single
            // closest point exists, so pos1 is returned.
            if ( Math.Abs( det ) < 1e-20 )
            {
                return pos1;
            }
            // Example: pos1 (0,0,0), vec1 (1,0,0), pos2 (2,1,0) and vec2 (0,1,0) give det -1, h1
            // -2, h2 -1 and t 2, so the result is (2,0,0).
            double t = ( vec2_vec2 * h1 - vec1_vec2 * h2 ) / det;
            Vector3d ret = Vector3d.Add( pos1, t * vec1 );
            return ret;
        }

        //xx.xx形式の文字列に変換
        public static String DoubleToString( double val, int digit )
        {
            // With digit 3, 2.0 becomes "2", 1.5 becomes "1.5" and 1.23 stays "1.23". The pattern
            // expects '.' as the decimal separator, so digit 0 or a culture with another separator
            // returns the string as formatted.
            string str = val.ToString( "F" + digit );
            string pattern = @"[-+]?[0-9]+\.[0-9]{" + digit + @"}";
            string strZero = "." + new string( '0', digit );
            System.Text.RegularExpressions.Regex r = new System.Text.RegularExpressions.Regex( pattern );
            if ( r.IsMatch( str ) )
            {
                if ( str.EndsWith( strZero ) )
                {
                    str = str.Substring( 0, str.Length - digit - 1 );
                }
                else
                {
                    // Trims at most digit - 1 zeros, so at least one decimal place remains
                    // whenever the decimals are not all zero.
                    int zeroLastPosMinus1 = 0;
                    for ( int i = 0; i < ( digit - 1 ); i++ )
                    {
                        if ( str[str.Length - 1 - i] != '0' )
                        {
                            break;
                        }
                        zeroLastPosMinus1++;
                    }
                    if ( zeroLastPosMinus1 > 0 )
                    {
                        str = str.Substring( 0, str.Length - zeroLastPosMinus1 );
                    }
                }
            }
            return str;
        }
    }
}
