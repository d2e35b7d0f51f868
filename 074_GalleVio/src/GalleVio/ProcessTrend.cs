/*
 * Stores one sampled trend line: float samples spaced by Interval from BeginDate, plus the process
 * start time, torque source, step and extremes. Span, EndDate and Seconds are computed from
 * Values, Interval and the two dates rather than stored. Reading and writing share one
 * member-to-tag mapping built on each access. Max and Min are plain stored values, so they match
 * Values only after RefreshMinMax runs.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using System.Linq;

namespace GalleVio {
    /// <summary>
    /// 工程トレンド情報を扱います。
    /// </summary>
    public class ProcessTrend : ConfigBase, IDateTimeRange {
        /// <summary>
        /// 折れ線データを作成する際に用いられるデータのリストを設定、取得します。
        /// </summary>
        public List<float> Values { get; set; } = new List<float>();

        /// <summary>
        /// 折れ線データの取得間隔を設定、取得します。
        /// </summary>
        public TimeSpan Interval { get; set; }

        /// <summary>
        /// 有効な値が取得できた最初の日時を取得します。
        /// </summary>
        public DateTime BeginDate { get; set; }

        /// <summary>
        /// トレンド情報が計測された工程の開始日時を設定、取得します。
        /// </summary>
        public DateTime ProcessBeginDate { get; set; }

        /// <summary>
        /// トルクトレンドが取得されたモジュールを取得、設定します。
        /// </summary>
        public CutTorqueSrc TorqueSource { get; set; } = CutTorqueSrc.None;

        /// <summary>
        /// Valuesの要素数が0の場合は0.0fを、
        /// それ以外の場合はValuesの最大値を返します。
        /// </summary>
        public float Max { get; set; }

        /// <summary>
        /// Valuesの要素数が0の場合は0.0fを、
        /// それ以外の場合はValuesの最小値を返します。
        /// </summary>
        public float Min { get; set; }

        /// <summary>
        /// 値1つあたりの加工秒数を取得、設定します。
        /// </summary>
        public int ValueStep { get; set; } = 1;

        /// <summary>
        /// Valuesに含まれる各要素について、表示用の秒数のリストを取得します。
        /// </summary>
        public List<float> Seconds {
            get {
                // Each entry is the first sample's offset from process start plus i intervals. For
                // example, BeginDate 3 s after ProcessBeginDate, a 0.5 s Interval and three values
                // give 3, 3.5 and 4.
                return Enumerable.Range(0, Values.Count)
                    .Select(i => ((BeginDate - ProcessBeginDate).TotalSeconds + Interval.TotalSeconds * i).ToFloat())
                    .ToList();
            }
        }

        /// <summary>
        /// 有効な値が取得できた最後の日時を取得します。
        /// </summary>
        public DateTime EndDate {
            get {
                // Span covers Values.Count whole intervals, so four 1 s samples end 4 s after
                // BeginDate, at the end of the last sample's interval.
                return BeginDate + Span;
            }
            // The assigned value is discarded, so EndDate always follows BeginDate and Span.
            set {
            }
        }

        /// <summary>
        /// BeginDateからEndDateまでの差の時間を取得します。
        /// </summary>
        public TimeSpan Span {
            get {
                // An empty Values gives a zero span, which makes EndDate equal to BeginDate.
                return Interval.Multiply(Values.Count);
            }
        }

        /// <summary>
        /// 読み込みと書き込みの手順およびフィールドに対応したタグ名を設定、取得します。
        /// </summary>
        private IniFlow<ProcessTrend> Flow {
            get {
                // A new mapping bound to this instance is created on every access, so the read and
                // write paths use the same member list.
                var ini = new IniFlow<ProcessTrend>(this);
                ini.Add(x => x.Values, new List<float>());
                ini.Add(x => x.Interval, 1.Sec());
                ini.Add(x => x.BeginDate, default(DateTime), false);
                ini.Add(x => x.ProcessBeginDate, default(DateTime), false);
                ini.Add(x => x.TorqueSource, CutTorqueSrc.None);
                ini.Add(x => x.ValueStep, 1);
                ini.Add(x => x.Max, 0.0f);
                ini.Add(x => x.Min, 0.0f);
                return ini;
            }
        }

        public void RefreshMinMax() {
            // MaxOrDefault and MinOrDefault with 0 give the 0.0f result for an empty Values that
            // the Max and Min descriptions promise.
            Max = Values.MaxOrDefault(0);
            Min = Values.MinOrDefault(0);
        }


        protected override bool ReadInner(IniBase ini) {
            return Flow.Read(ini);
        }


        /// <summary>
        /// インスタンスの各メンバを書式化し、<see cref="IniBase"/>へ書き込みます。
        /// </summary>
        /// <param name="ini">書式化された結果を書込む<see cref="IniBase"/></param>
        /// <param name="all">必要最小限のメンバを書き込むのであれば false を、すべてのメンバを書き込むのであれば true を指定</param>
        /// <returns>成功した場合は true、失敗した場合は false</returns>
        protected override bool WriteInner(IniBase ini, bool all) {
            // Write uses the same Flow as ReadInner, which keeps the written tags and the read
            // tags in step.
            return Flow.Write(ini, all);
        }


    }
}
