/*
 * Holds one set of hob cutting-condition inputs and saves its numeric values to an ini and loads
 * them back through IniFlow. These inputs are the source span, a target-temperature info id, and
 * gear, cutting and hob dimensions. ReadInner and WriteInner both hand off to the Flow property.
 * Flow registers each numeric property with a -1 default on every access. TargetSpan is not
 * registered, so it never goes through the ini. ValueIsValid treats any negative number, and NaN,
 * as unset, so the -1 default always fails it; the static Range getters create a new Range on each
 * read.
 */
using System;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Mc;
using GalleVio.SqlServerModel;
using System.Linq.Expressions;

namespace EvlaTix.CalcCutConditionOnHob
{
    /// <summary>
    /// CalcHobConditionで使っている設定値
    /// </summary>
    public class CalcHobConditionConfig : ConfigBase
    {
        /// <summary>
        /// 計算の元データとなったスパン
        /// </summary>
        public PrgSpan TargetSpan { get; set; }
        /// <summary>
        /// 温度ログ目標温度になってたid
        /// </summary>
        public int TargetTempInfoNo { get; set; } = -1;
        #region Input点

        /// <summary>
        /// モジュール
        /// </summary>
        public double Module { get; set; }
        /// <summary>
        /// 荒取りAp
        /// </summary>
        public double R_Ap { get; set; }
        /// <summary>
        /// 荒目標温度
        /// </summary>
        public double R_TargetTemp { get; set; }

        #endregion Input

        /// <summary>
        /// 仕上目標温度
        /// </summary>
        public double F_TargetTemp { get; set; }
        /// <summary>
        /// ワーク外径
        /// </summary>
        public double WorkOuter { get; set; }
        /// <summary>
        /// ワーク歯数
        /// </summary>
        public double WorkToothNum { get; set; }
        /// <summary>
        /// 歯幅
        /// </summary>
        public double ToothWidth { get; set; }


        /// <summary>
        /// 切込み深さ
        /// </summary>
        public double CuttingDepth { get; set; }
        /// <summary>
        /// セカンド幅
        /// </summary>
        public double SecToothWidth { get; set; }
        /// <summary>
        /// 軸方向仕上げ代(奥-手前)
        /// </summary>
        public double FinishAllowance { get; set; }

        /// <summary>
        /// ホブ外径
        /// </summary>
        public double HobOuter { get; set; }
        /// <summary>
        /// 切刃数
        /// </summary>
        public double CutterNum { get; set; }
        /// <summary>
        /// ホブスレッド数
        /// </summary>
        public double HobThreads { get; set; }

        /// <summary>
        /// ホブ設置角
        /// </summary>
        public double LeadAngle { get; set; }

        
        /// <summary>
        /// 初期値有りのconstructor
        /// </summary>

        public CalcHobConditionConfig() : base()
        {
            Clear();
        }

        /// <summary>
        ///台数
        /// </summary>
        internal static Range<double> CountRange => new Range<double>(0, 999, 1);
        /// <summary>
        ///角度
        /// </summary>
        internal static Range<double> AngleRange => new Range<double>(0, 360, 0.001);
        /// <summary>
        ///大きさ
        /// </summary>
        internal static Range<double> SizeRange => new Range<double>(0, 999999, 0.001);
        /// <summary>
        ///温度
        /// </summary>
        internal static Range<double> TempRange => new Range<double>(0, 999, 1);

        /// <summary>
        /// Built anew on each get and bound to this instance. Reading and writing therefore always
        /// see the same registrations, and a new numeric property must be added here as well to be
        /// persisted.
        /// </summary>
        private IniFlow<CalcHobConditionConfig> Flow
        {
            get
            {
                var template = new IniFlow<CalcHobConditionConfig>(this);
                // Every default registered here is -1, which is negative, so ValueIsValid rejects
                // it. For TargetTempInfoNo it also equals the property initializer and fails the
                // sequence's TargetTempInfoNo <= 0 check.
                template.Add(x => x.TargetTempInfoNo, () => -1);
                template.Add(x => x.Module, () => -1);
                template.Add(x => x.R_Ap, () => -1);
                template.Add(x => x.R_TargetTemp, () => -1);
                template.Add(x => x.F_TargetTemp, () => -1);
                template.Add(x => x.WorkOuter, () => -1);
                template.Add(x => x.WorkToothNum, () => -1);
                template.Add(x => x.ToothWidth, () => -1);
                template.Add(x => x.CuttingDepth, () => -1);
                template.Add(x => x.SecToothWidth, () => -1);
                template.Add(x => x.FinishAllowance, () => -1);
                template.Add(x => x.HobOuter, () => -1);
                template.Add(x => x.CutterNum, () => -1);
                template.Add(x => x.HobThreads, () => -1);
                // These fifteen registrations are the full set of persisted values; TargetSpan is
                // deliberately absent.
                template.Add(x => x.LeadAngle, () => -1);
                return template;
            }
        }
        /// <summary>
        /// iniをConfigにデータを登録する処理
        /// </summary>
        /// <param name="ini"></param>
        /// <returns></returns>
        protected override bool ReadInner(IniBase ini)
        {
            // Reading uses the same Flow registrations as writing, so both directions cover
            // exactly the same fifteen properties.
            return Flow.Read(ini);
        }

        /// <summary>
        /// Configのデータをiniに登録する処理
        /// </summary>
        /// <param name="ini"></param>
        /// <param name="all"></param>
        /// <returns></returns>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            // The all flag is passed straight to IniFlow.Write; this class applies no filtering of
            // its own.
            return Flow.Write(ini, all);
        }
        /// <summary>
        /// 値が有効かどうか．
        /// </summary>
        public static bool ValueIsValid(double value)=> value >= 0;
    }
}
