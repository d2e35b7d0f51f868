/*
 * Holds one machine's axis stroke limits for one path as a LINQ to SQL row, keyed by McId and
 * PathNo together. Each property setter raises PropertyChanging before a real change and
 * PropertyChanged after it, which is how a DataContext notices edits to submit. From the stored
 * minimum and maximum per axis, the class derives sizes. CalcStrokes gives raw spans, GetTableSize
 * and CalcLatchSize round them up to multiples of 100, and CompatisonValue merges two rows for the
 * same key into one covering the wider range. Missing limits count as 0 in the size math.
 */
using Ralvero.Common.Data;
using System;
using System.ComponentModel;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    [Table]
    public class McStrokes : INotifyPropertyChanging, INotifyPropertyChanged, IMcIdGetter
    {
        /// <summary>
        /// One shared instance with an empty property name is sent for every changing notification,
        /// so no args object is built per change.
        /// </summary>
        static private PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);

        #region 定義

        private string _McId;

        private System.Nullable<double> _StrokeX;

        private System.Nullable<double> _StrokeY;

        private System.Nullable<double> _StrokeZ;

        private System.Nullable<double> _StrokeYMax;

        private System.Nullable<double> _StrokeZMax;

        private System.Nullable<double> _StrokeXMax;

        private int _PathNo;

        public McStrokes()
        {
        }
        #endregion 定義

        #region プロパティ

        /// <summary>
        /// McId and PathNo are both marked IsPrimaryKey, so a row is identified by the pair and one
        /// machine can hold several rows with different PathNo.
        /// </summary>
        [Column(Storage = "_McId", DbType = "NVarChar(50) NOT NULL", CanBeNull = false, IsPrimaryKey = true)]
        public string McId
        {
            get
            {
                return this._McId;
            }
            set
            {
                // The guard skips both events when the value is unchanged, so assigning the same
                // value does not mark the row as modified.
                if ((this._McId != value))
                {
                    this.SendPropertyChanging();
                    this._McId = value;
                    this.SendPropertyChanged("McId");
                }
            }
        }

        /// <summary>
        /// Storage names the private field _StrokeX, while the property, and so the column name, is
        /// StrokeXMin; the Y and Z minimums follow the same pattern.
        /// </summary>
        [Column(Storage = "_StrokeX", DbType = "Float")]
        public System.Nullable<double> StrokeXMin
        {
            get
            {
                return this._StrokeX;
            }
            set
            {
                if ((this._StrokeX != value))
                {
                    this.SendPropertyChanging();
                    this._StrokeX = value;
                    this.SendPropertyChanged("StrokeXMin");
                }
            }
        }

        [Column(Storage = "_StrokeY", DbType = "Float")]
        public System.Nullable<double> StrokeYMin
        {
            get
            {
                return this._StrokeY;
            }
            set
            {
                if ((this._StrokeY != value))
                {
                    this.SendPropertyChanging();
                    this._StrokeY = value;
                    this.SendPropertyChanged("StrokeYMin");
                }
            }
        }

        [Column(Storage = "_StrokeZ", DbType = "Float")]
        public System.Nullable<double> StrokeZMin
        {
            get
            {
                return this._StrokeZ;
            }
            set
            {
                if ((this._StrokeZ != value))
                {
                    this.SendPropertyChanging();
                    this._StrokeZ = value;
                    this.SendPropertyChanged("StrokeZMin");
                }
            }
        }

        [Column(Storage = "_StrokeYMax", DbType = "Float")]
        public System.Nullable<double> StrokeYMax
        {
            get
            {
                return this._StrokeYMax;
            }
            set
            {
                if ((this._StrokeYMax != value))
                {
                    this.SendPropertyChanging();
                    this._StrokeYMax = value;
                    this.SendPropertyChanged("StrokeYMax");
                }
            }
        }

        [Column(Storage = "_StrokeZMax", DbType = "Float")]
        public System.Nullable<double> StrokeZMax
        {
            get
            {
                return this._StrokeZMax;
            }
            set
            {
                if ((this._StrokeZMax != value))
                {
                    this.SendPropertyChanging();
                    this._StrokeZMax = value;
                    this.SendPropertyChanged("StrokeZMax");
                }
            }
        }

        [Column(Storage = "_StrokeXMax", DbType = "Float")]
        public System.Nullable<double> StrokeXMax
        {
            get
            {
                return this._StrokeXMax;
            }
            set
            {
                if ((this._StrokeXMax != value))
                {
                    this.SendPropertyChanging();
                    this._StrokeXMax = value;
                    this.SendPropertyChanged("StrokeXMax");
                }
            }
        }

        /// <summary>
        /// A new object has PathNo 0, the int default, which matches the column default.
        /// </summary>
        [Column(Storage = "_PathNo", DbType = "Int default 0", IsPrimaryKey = true)]
        public int PathNo
        {
            get
            {
                return this._PathNo;
            }
            set
            {
                if ((this._PathNo != value))
                {
                    this.SendPropertyChanging();
                    this._PathNo = value;
                    this.SendPropertyChanged("PathNo");
                }
            }
        }

        #endregion プロパティ

        #region INotifyPropertyChanged の実装 (Entity クラスで必須)

        public event PropertyChangingEventHandler PropertyChanging;

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Must run before the field changes, since a DataContext watching PropertyChanging records
        /// the row's original values at that point.
        /// </summary>
        protected virtual void SendPropertyChanging()
        {
            if ((this.PropertyChanging != null))
            {
                this.PropertyChanging(this, emptyChangingEventArgs);
            }
        }

        protected virtual void SendPropertyChanged(String propertyName)
        {
            if ((this.PropertyChanged != null))
            {
                this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        #endregion INotifyPropertyChanged の実装 (Entity クラスで必須)

        /// <summary>
        ///  自分に 引数を上書きします
        /// </summary>
        /// <param name="source"></param>
        public void CopyFrom(McStrokes source)
        {
            // Each assignment goes through the setter, so events fire only for values that differ;
            // the key fields are copied too, so the target takes over the source's identity.
            McId = source.McId;
            StrokeXMin = source.StrokeXMin;

            StrokeXMax = source.StrokeXMax;
            StrokeYMin = source.StrokeYMin;
            StrokeYMax = source.StrokeYMax;
            StrokeZMax = source.StrokeZMax;
            StrokeZMin = source.StrokeZMin;
            PathNo = source.PathNo;
        }
        public McStrokes Clone()
        {
            // The new object has no listeners yet and is not attached to any DataContext, so the
            // copy raises no events that anyone sees.
            McStrokes ret = new McStrokes();
            ret.CopyFrom(this);
            return ret;
        }
        /// <summary>
        ///  引数の最大値最小値と比較し、より広い範囲の値を返します。
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public McStrokes CompatisonValue(McStrokes value)
        {
            // The result starts as a copy of this row, and only the six limits are replaced
            // afterwards.
            McStrokes ret = new McStrokes();
            ret.CopyFrom(this);
            // Merging rows of different machines or paths is refused; the message text comes from
            // the resource table through ResStr.
            if (McId != value.McId || PathNo != value.PathNo)
            {
                throw new Exception(ResStr(1));
            }


            // Minimum fields take the smaller value and maximum fields the larger, so the result
            // spans both inputs: XMin -100 and -150 gives -150, and XMax 300 and 250 gives 300.
            ret.StrokeXMin = CompatisonDblValue(StrokeXMin, value.StrokeXMin, true);

            ret.StrokeXMax = CompatisonDblValue(StrokeXMax, value.StrokeXMax, false);

            ret.StrokeYMin = CompatisonDblValue(StrokeYMin, value.StrokeYMin, true);

            ret.StrokeYMax = CompatisonDblValue(StrokeYMax, value.StrokeYMax, false);

            ret.StrokeZMin = CompatisonDblValue(StrokeZMin, value.StrokeZMin, true);

            ret.StrokeZMax = CompatisonDblValue(StrokeZMax, value.StrokeZMax, false);

            return ret;

        }

        public double GetTableSize()
        {
            // Each span is |max - min| with null read as 0, and the largest of the three is
            // rounded up. Example: X 0..420, Y 0..310 and Z -50..100 give 420, 310 and 150, so the
            // result is 500.
            var xsize = CalcSize(StrokeXMax, StrokeXMin);
            var ysize = CalcSize(StrokeYMax, StrokeYMin);
            var zsize = CalcSize(StrokeZMax, StrokeZMin);
            return Ceiling10(Math.Max(Math.Max(xsize, ysize), zsize));
        }
        double Ceiling10(double src)
        {
            // Rounds up to the next multiple of 100: 235 becomes 300, 300 stays 300, and 0 stays
            // 0.
            return Math.Ceiling(src / 100) * 100;
        }
        public (double Z, double X) CalcLatchSize()
        {
            // X uses the larger distance from zero rather than the span, so XMax 120 and XMin -180
            // give 180, rounded to 200. Z uses the span, so ZMax 350 and ZMin 50 give 300.
            var xsize = Ceiling10(Math.Max(Math.Abs(StrokeXMax.GetValueOrDefault()), Math.Abs(StrokeXMin.GetValueOrDefault())));
            return (Ceiling10(CalcSize(StrokeZMax, StrokeZMin)), xsize);
        }
        double CalcSize(double? max, double? min)
        {
            // A missing limit becomes 0, so only a max of 250 gives 250; because of Math.Abs, the
            // order of the arguments does not matter.
            return Math.Abs(max.GetValueOrDefault() - min.GetValueOrDefault());
        }
        /// <summary>
        /// X Y Z のサイズを返します
        /// </summary>
        /// <returns></returns>
        public (double X, double Y, double Z) CalcStrokes()
        {
            var Xsize = CalcSize(StrokeXMax, StrokeXMin);
            var Ysize = CalcSize(StrokeYMax, StrokeYMin);
            var Zsize = CalcSize(StrokeZMax, StrokeZMin);
            return (Xsize, Ysize, Zsize);
        }
        /// <summary>
        /// Picks the merged value for one limit; a value counts as usable only when it has a value
        /// and IsValue() holds for it.
        /// </summary>
        double? CompatisonDblValue(double? value1, double? value2, bool isMinValue)
        {
            // Both missing, or both present but failing IsValue, yields null.
            if (value1.HasValue.Not() && value2.HasValue.Not())
            {
                return default;
            }
            else if (value1.HasValue && value1.Value.IsValue().Not()
                && value2.HasValue && value2.Value.IsValue().Not())
            {
                return default;
            }
            else
            {
                // When exactly one side is usable, that side wins whatever isMinValue says, so a
                // single known limit survives the merge.
                if (value1.HasValue.Not() || value1.Value.IsValue().Not())
                {
                    return value2;
                }
                else if (value2.HasValue.Not() || value2.Value.IsValue().Not())
                {
                    return value1.Value;
                }
                else
                {

                    // With both sides usable, isMinValue chooses Math.Min for lower limits and
                    // Math.Max for upper ones.
                    if (isMinValue)
                    {
                        return Math.Min(value1.Value, value2.Value);
                    }
                    else
                    {
                        return Math.Max(value1.Value, value2.Value);
                    }
                }
            }
        }
        private static string ResStr(int no)
        {
            // Messages are looked up in PipeApp.ResStr by the "McStroke" section and a number.
            return PipeApp.ResStr.Get("McStroke", no);
        }
    }
}
