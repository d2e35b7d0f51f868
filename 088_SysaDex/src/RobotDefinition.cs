using System;

namespace SysaDex
{
    /// <summary>
    /// ロボットCSVファイル1行分の情報を格納するクラス
    /// </summary>
    public class RobotDefinition
    {
        /// <summary>
        /// ロボット名
        /// </summary>
        public String RobotName;

        /// <summary>
        /// 各軸の可動範囲と速度の上限、加速度の上限
        /// </summary>
        public AxisLimit[] AxisLimits;

        /// <summary>
        /// L1値
        /// </summary>
        public double L1;

        /// <summary>
        /// L2値
        /// </summary>
        public double L2;

        /// <summary>
        /// L3値
        /// </summary>
        public double L3;

        /// <summary>
        /// L4値
        /// </summary>
        public double L4;

        /// <summary>
        /// L5値
        /// </summary>
        public double L5;

        /// <summary>
        /// L8値
        /// </summary>
        public double L8;

        /// <summary>
        /// L9値
        /// </summary>
        public double L9;

        /// <summary>
        /// RobotDefinitionのインスタンスを生成する
        /// </summary>
        public RobotDefinition()
        {
            RobotName = "";
            // There are six entries, where index 0 is axis 1, filled from the CSV columns by
            // RobotCSVReader.
            AxisLimits = new AxisLimit[6];
        }
    }

    /// <summary>
    /// R軸, S軸, T軸の可動域と速度の上限、加速度の上限
    /// </summary>
    public class RSTDefinition
    {
        /// <summary>
        /// R軸可動域と速度の上限,加速度の上限
        /// </summary>
        public AxisLimit R;

        /// <summary>
        /// S軸可動域と速度の上限,加速度の上限
        /// </summary>
        public AxisLimit S;

        /// <summary>
        /// T軸可動域と速度の上限,加速度の上限
        /// </summary>
        public AxisLimit T;

        /// <summary>
        /// RSTDefinitionのインスタンスを生成する
        /// </summary>
        public RSTDefinition()
        {
        }

        /// <summary>
        /// R,S,T軸について、可動域情報を取得する
        /// R,S軸以外の場合はT軸の情報を返す。
        /// </summary>
        /// <param name="axisId"></param>
        /// <param name="limit"></param>
        public void GetAxisInfo(int axisId, out AxisLimit limit)
        {
            // Any id other than R or S, including an unknown one, yields the T limits.
            if (axisId == Consts.Axis_Pos_R)
            {
                limit = R;
            }
            else if (axisId == Consts.Axis_Pos_S)
            {
                limit = S;
            }
            else
            {
                limit = T;
            }
        }
    }

    /// <summary>
    /// These are the limits for the U and V axes. Both default to a range of -360 to 360 unless
    /// overwritten.
    /// </summary>
    public class UVDefinition
    {
        /// <summary>
        /// U軸可動域と速度の上限,加速度の上限
        /// </summary>
        public AxisLimit U;

        /// <summary>
        /// V軸可動域と速度の上限,加速度の上限
        /// </summary>
        public AxisLimit V;


        /// <summary>
        /// UVDefinitionのインスタンスを生成する
        /// </summary>
        public UVDefinition()
        {
            U.Min = -360;
            U.Max = 360;
            V.Min = -360;
            V.Max = 360;
        }

        /// <summary>
        /// U,V軸について、可動域情報を取得する
        /// U軸以外の場合はV軸の情報を返す。
        /// </summary>
        /// <param name="axisId"></param>
        /// <param name="limit"></param>
        public void GetAxisInfo(int axisId, out AxisLimit limit)
        {
            // Id 10 selects U; every other id, unknown ones included, yields V.
            if (axisId == 10)
            {
                limit = U;
            }
            else
            {
                limit = V;
            }
        }
    }
}
