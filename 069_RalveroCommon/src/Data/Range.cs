/*
 * Range<T> holds an inclusive Min..Max range with an optional Step, and can clamp or snap values
 * to it, list the values in it, and map values to and from ratios. Most arithmetic converts Min,
 * Max and Step to decimal, computes, then converts back to T with Convert.ChangeType.
 * ValidateValue is the core: Contains, GetLogValues and the other ValidateValue overloads all go
 * through it. Parse and ToString use the same comma-separated "min,max[,step]" text through
 * TypeDescriptor converters. Text, CastValue and DecimalPlaces rely on helpers outside this
 * struct.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Ralvero.Common.Data
{
  /// <summary>値の範囲</summary>
  /// <typeparam name="T">使用する型</typeparam>
  public struct Range<T> where T : struct, IComparable<T>
  {
    public static Range<T> Parse(string src)
    {
      // "0,10" gives Min 0 and Max 10, and "0,10,2" also sets Step; with fewer than two items
      // itms[1] throws.
      var itms = src.Split(',');
      var res = new Range<T>();
      TypeConverter convert = TypeDescriptor.GetConverter(typeof(T));
      res.Min = (T)convert.ConvertFromString(itms[0]);
      res.Max = (T)convert.ConvertFromString(itms[1]);
      if (itms.Length >= 3)
      {
        res.Step = (T)convert.ConvertFromString(itms[2]);
      }
      return res;
    }
    public override string ToString()
    {
      var res = new List<string>();
      res.Add(TypeDescriptor.GetConverter(Min).ConvertToString(this.Min));
      res.Add(TypeDescriptor.GetConverter(Max).ConvertToString(this.Max));
      if (Step.HasValue == true)
      {
        res.Add(TypeDescriptor.GetConverter(Step.Value).ConvertToString(this.Step.Value));
      }
      return string.Join(",", res.ToArray());
    }
    /// <summary>最小値</summary>
    public T Min { get; set; }
    /// <summary>最大値</summary>
    public T Max { get; set; }
    /// <summary>ステップ幅</summary>
    public T? Step { get; set; }

    #region コンストラクタ

    public Range(T min, T max)
    {
      // All three constructors call Program.Init() before assigning; a Range made with new
      // Range<T>() or Parse does not call it.
      Program.Init();
      Min = min;
      Max = max;
      Step = null;
    }

    /// <param name="step">ステップ間隔が0の場合は、間隔なしと見なします。</param>
    public Range(T min, T max, T step)
    {
      Program.Init();
      Min = min;
      Max = max;
      Step = step;
    }

    /// <param name="step">ステップ間隔が0か、Nullの場合は、間隔なしと見なします。</param>
    public Range(T min, T max, T? step)
    {
      Program.Init();
      Min = min;
      Max = max;
      Step = step;
    }

    #endregion

    /// <summary>値の範囲を指定する。</summary>
    /// <param name="min"></param>
    /// <param name="max"></param>
    public void SetRange(T min, T max)
    {
      // Step is left as it was, so a step set earlier still applies.
      Min = min;
      Max = max;
    }

    /// <summary>値の範囲を指定する。</summary>
    /// <param name="min"></param>
    /// <param name="max"></param>
    /// <param name="step">ステップ間隔が0の場合は、間隔なしと見なします。</param>
    public void SetRange(T min, T max, T step)
    {
      Min = min;
      Max = max;
      Step = step;
    }

    /// <summary>
    /// The clamp to Min..Max always happens; snapping only follows when Step is set and nonzero.
    /// Because a value rounded to the nearest step can land above Max, the loop lowers the index
    /// one step at a time until it fits. Example: Min 0, Max 10, Step 6, value 10 gives 10/6 ≈
    /// 1.67, rounded to 2, so 12; that is over 10, so index 1 gives 6. Decimal Math.Round rounds
    /// halves to even, so with Step 4 the value 10 gives 2.5, rounds to 2, and snaps to 8.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public void ValidateValue(ref T value)
    {
      // 固定バージョン
      if (value.CompareTo(Min) < 0) value = Min;
      if (value.CompareTo(Max) > 0) value = Max;
      if (Step == null)
      {
        return;
      }
      // TimeSpan cannot go through Convert.ToDecimal, so it is snapped in milliseconds by a double
      // range instead.
      if (typeof(T) == typeof(TimeSpan))
      {
        value = ValidateValueForTimeSpan(value);
        return;
      }
      // 可変バージョン
      Decimal rawValue = Convert.ToDecimal(value);
      Decimal min = Convert.ToDecimal(Min);
      Decimal max = Convert.ToDecimal(Max);
      Decimal stepValue = Convert.ToDecimal(Step);

      if (stepValue == 0)
      {
        return;
      }
      // Snapping is measured from Min, not from zero, so Min 1 and Step 3 give 1, 4, 7 and so on.
      rawValue -= min;
      Decimal index = Math.Round(rawValue / stepValue);
      do
      {
        rawValue = index * stepValue + min;
        index--;
      } while (rawValue > max);

      value = (T)Convert.ChangeType(rawValue, value.GetType());
    }
    private T ValidateValueForTimeSpan(T value)
    {
      // The TimeSpan Min, Max and Step are converted to TotalMilliseconds, validated as doubles,
      // and converted back with TimeSpan.FromMilliseconds.
      var range = Range.New<double>(((TimeSpan)(object)this.Min).TotalMilliseconds, ((TimeSpan)(object)this.Max).TotalMilliseconds, ((TimeSpan)(object)this.Step).TotalMilliseconds);
      var val = ((TimeSpan)(object)value).TotalMilliseconds;
      val = range.ValidateValue(val);
      return (T)(object)TimeSpan.FromMilliseconds(val);
    }
    /// <summary>
    /// 変数の値が最小値、最大値の範囲内になるように制限した値を返却します。
    /// </summary>
    /// <param name="value">対象</param>
    /// <returns>最小値～最大値の範囲内になるように制限した値</returns>
    public T ValidateValue(T value)
    {
      ValidateValue(ref value);
      return value;
    }
    /// <summary>
    /// 変数の値が最小値、最大値の範囲内になるように制限した値を返却します。
    /// 最小値より小さかったり最大値より大きかったりする場合(ステップが合わない場合は除く)は
    /// 変数の値ではなく指定された値をそのまま返却します。
    /// </summary>
    /// <param name="value">対象</param>
    /// <param name="rangeOutValue">範囲外の場合に返却する値</param>
    /// <returns>範囲内なら最小値～最大値の範囲内になるように制限した値、範囲外なら指定された値をそのまま返します。</returns>
    public T ValidateValue(T value, T rangeOutValue)
    {
      // 固定バージョン
      if (value.CompareTo(Min) < 0) return rangeOutValue;
      if (value.CompareTo(Max) > 0) return rangeOutValue;
      return ValidateValue(value);
    }
    /// <summary>
    /// 変数の値が最小値、最大値の範囲内になるように制限した値を返却します。
    /// </summary>
    /// <param name="value">対象</param>
    /// <returns>最小値～最大値の範囲内になるように制限した値</returns>
    public T GetValidateValue(T value)
    {
      ValidateValue(ref value);
      return value;
    }
    /// <summary>値が範囲内の値を持っているかどうかを判定する</summary>
    /// <param name="value">確認する値</param>
    /// <returns>範囲に含まれていたらtrue</returns>
    public bool Contains(T value)
    {
      // A value counts as contained only if validation leaves it unchanged. With Min 0, Max 10,
      // Step 3, the value 9 is contained but 10 is not, because 10 snaps to 9.
      return ValidateValue(value).Equals(value);
    }
    /// <summary>文字列表現</summary>
    public string Text
    {
      get
      {
        // Resource strings 1 and 2 of "Data_Range" supply the wording; string 2 is appended only
        // when a step exists.
        string ret = string.Format(ResStr(1), Min, Max);
        if (Step != null)
        {
          ret += string.Format(ResStr(2), ((T)Step));
        }
        return ret;
      }
    }
    private static string ResStr(int no)
    {
      return ResString.GetStr("Data_Range", no);
    }

    public List<T> GetValues()
    {
      List<T> res = new List<T>();
      // Enumerates through GetEnumerator, so the list is Min, Min+Step, and so on up to Max.
      foreach (var i in this)
      {
        res.Add(i);
      }
      return res;
    }
    public List<T> GetValues(int count)
    {
      if (count <= 0)
        return new List<T> { };
      if (count == 1)
        return new List<T> { Min };

      var decimalMin = Convert.ToDecimal(Min);
      var decimalMax = Convert.ToDecimal(Max);
      var decimalWidth = decimalMax - decimalMin;
      // Spaces count values evenly with both ends included, at Min + (Max−Min)/(count−1)·i; with
      // Min 0, Max 10, count 5 the spacing is 2.5. Step is ignored here.
      return IntMixIn.Times(count).ToList(i => (T)Convert.ChangeType(decimalMin + ((decimalWidth) / (count - 1)) * i, typeof(T)));
    }
    public List<T> GetLogValues(int count)
    {
      if (count <= 0)
        return new List<T> { };
      if (count == 1)
        return new List<T> { Min };
      // Spacing is even in log10, so Min 1, Max 1000, count 4 gives exponents 0 through 3, which
      // are 1, 10, 100 and 1000. Min must be positive for the log to be finite.
      var logMin = Math.Log10(Convert.ToDouble(Min));
      var logMax = Math.Log10(Convert.ToDouble(Max));

      var ret1 = new List<double>();
      var logWidth = logMax - logMin;
      foreach (var i in IntMixIn.Times(count))
      {
        ret1.Add(logMin + (logWidth / (count - 1)) * i);
      }
      // A lambda in a struct instance method cannot capture this, so a copy of the struct is
      // captured instead. Each value is then clamped and snapped by ValidateValue.
      var tmpThis = this;
      return ret1.ToList(x =>
      {
        var temp = (T)Convert.ChangeType(Math.Pow(10, x), typeof(T));
        return tmpThis.ValidateValue(temp);
      });
    }
    #region IEnumeralbe 実装
    public IEnumerable<T> GetEnumerable()
    {
      foreach (var itm in this)
      {
        yield return itm;
      }
    }
    public IEnumerator<T> GetEnumerator()
    {
      // With no Step the increment is 1, and a zero or negative step yields nothing. Each value is
      // Min + Step·index rather than a running sum, so rounding does not build up; Min 0, Max 1,
      // Step 0.25 yields 0, 0.25, 0.5, 0.75 and 1.
      decimal decimalMin = Convert.ToDecimal(Min);
      decimal decimalMax = Convert.ToDecimal(Max);
      decimal decimalStep = 1;
      if (Step != null)
      {
        decimalStep = Convert.ToDecimal(Step);
      }
      if (decimalStep <= 0)
      {
        yield break;
      }
      int index = 0;
      while (true)
      {
        decimal val = decimalMin + decimalStep * index;
        if (val > decimalMax) break;
        yield return (T)Convert.ChangeType(val, typeof(T));
        index++;
      }
    }
    #endregion

    /// <summary>範囲の幅</summary>
    public T Width
    {
      get
      {
        decimal decimalMin = Convert.ToDecimal(Min);
        // This is Max − Min converted back to T, so it goes negative when Min is greater than Max.
        return (T)Convert.ChangeType(Convert.ToDecimal(Max) - decimalMin, typeof(T));
      }
    }
    public T Center
    {
      get
      {
        // DateTime cannot be converted to decimal, so its midpoint is taken in ticks. It adds half
        // the difference to min instead of halving the sum of both tick counts.
        if (typeof(T) == typeof(DateTime))
        {
          DateTime min = (DateTime)(object)Min;
          DateTime max = (DateTime)(object)Max;
          return (T)(object)new DateTime(min.Ticks + ((max.Ticks - min.Ticks) / 2));
        }

        decimal decimalMin = Convert.ToDecimal(Min);
        decimal decimalMax = Convert.ToDecimal(Max);
        // For integer T, Convert.ChangeType rounds the decimal half to even, so Min 0 and Max 5
        // give a Center of 2.
        return (T)Convert.ChangeType(decimalMin + ((decimalMax - decimalMin) / 2), typeof(T));
      }
    }
    public string FormatValue(T value)
    {
      string format = "";
      if (Step != null)
      {
        // The step's text becomes a format pattern: Step 0.25 turns "0.25" into "0.00", so values
        // show two decimals, and a minus sign is dropped. The pattern is applied only to float,
        // double and decimal; other types use plain ToString.
        format = Step.ToString();
        format = format.ReplaceByRegex("[1-9]", "0");
        format = format.ReplaceByRegex("-", "");
      }
      if (!format.IsNullOrWhiteSpace())
      {
        if (typeof(T) == typeof(float))
        {
          return ((float)Convert.ChangeType(value, typeof(float))).ToString(format);
        }
        else if (typeof(T) == typeof(double))
        {
          return ((double)Convert.ChangeType(value, typeof(double))).ToString(format);
        }
        else if (typeof(T) == typeof(decimal))
        {
          return ((decimal)Convert.ChangeType(value, typeof(decimal))).ToString(format);
        }
      }
      return value.ToString();
    }
    public T ValueByRatio(double ratio)
    {
      decimal decimalMin = Convert.ToDecimal(Min);
      decimal decimalMax = Convert.ToDecimal(Max);
      // This is the inverse of Ratio. With Min 10 and Max 20, a ratio of 0.5 gives 15; ratios
      // outside 0..1 give values outside the range.
      return (T)Convert.ChangeType(decimalMin + (decimalMax - decimalMin) * Convert.ToDecimal(ratio), typeof(T));
    }
    public double Ratio(T value)
    {
      var intMin = Convert.ToDecimal(Min);
      var intMax = Convert.ToDecimal(Max);
      var intValue = Convert.ToDecimal(value);
      decimal ret = 0;
      // A range of zero width returns 0 rather than dividing by zero.
      if (intMax - intMin != 0)
      {
        ret = (intValue - intMin) / (intMax - intMin);
      }
      return ret.ToDbl();
    }

    /// <summary>ステップが適用している時の小数の桁数</summary>
    public int DecimalPlaces
    {
      get
      {
        if (!Step.HasValue)
          return 0;
        return Utils.GetDecimalPlaces<T>(Step.Value);
      }
    }
    public void Deconstruct(out T min, out T max)
    {
      min = Min;
      max = Max;
    }
    public void Deconstruct(out T min, out T max, out T? step)
    {
      min = Min;
      max = Max;
      step = Step;
    }
    public Range<TNewValue> CastValue<TNewValue>() where TNewValue : struct, IComparable<TNewValue>
    {
      var res = new Range<TNewValue>();
      // Each bound is converted by writing it as a string and parsing it as the new type with
      // IniBase.StrToT.
      res.Min = IniBase.StrToT<TNewValue>(Min.ToString());
      res.Max = IniBase.StrToT<TNewValue>(Max.ToString());
      if (Step != null)
      {
        res.Step = IniBase.StrToT<TNewValue>(Step.ToString());
      }
      return res;
    }
    /// <summary> Min, Max で小さなほうが Min になるようにする </summary>
    public void ChangeToUp()
    {
      // Equal bounds count as already in order and are left alone.
      if (Min.CompareTo(Max) <= 0)
      {
        return;
      }
      T tmp = Min;
      Min = Max;
      Max = tmp;
    }
  }
}
