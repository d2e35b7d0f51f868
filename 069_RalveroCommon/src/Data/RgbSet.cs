/*
 * RgbSet<TValue> holds one value for each of the red, green and blue channels. It can be read by
 * property, by Color indexer, as a list or array, or by deconstruction. ToString and FromString
 * share the "{R = …, G = …, B = …}" text, which the TypeConverter attribute uses for conversion to
 * and from strings. Dispose disposes any channel value that implements IDisposable.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Text.RegularExpressions;

namespace Ralvero.Common.Data
{
  [TypeConverter(typeof(StringConvertableConverter<RgbSet<object>>))]
  public class RgbSet<TValue> : IStringConvertable, IDisposable
  {
    public TValue R { get; set; }
    public TValue G { get; set; }
    public TValue B { get; set; }
    public RgbSet()
    {
    }
    public RgbSet(TValue r, TValue g, TValue b)
      : this()
    {
      R = r;
      G = g;
      B = b;
    }
    public RgbSet(IList<TValue> items)
      : this()
    {
      CopyFrom(items);
    }
    public TValue this[Color color]
    {
      get
      {
        // Only Color.Red, Color.Green and Color.Blue select a channel; any other color falls
        // through to Exception().
        return color.Switch<Color>().Case<TValue>(Color.Red, R)
                               .Case(Color.Green, G)
                               .Case(Color.Blue, B)
                               .Exception();
      }
      set
      {
        color.Switch<Color>().Case<TValue>(Color.Red, () => R = value)
                       .Case(Color.Green, () => G = value)
                       .Case(Color.Blue, () => B = value)
                       .Exception();
      }
    }
    public Color[] Colors
    {
      get
      {
        return new Color[] { Color.Red, Color.Green, Color.Blue };
      }
    }
    public void CopyFrom(RgbSet<TValue> src)
    {
      R = src.R;
      G = src.G;
      B = src.B;
    }
    public void CopyFrom(IList<TValue> items)
    {
      R = items[0];
      // items needs at least three entries, read in R, G, B order, and any extra entries are
      // ignored.
      G = items[1];
      B = items[2];
    }
    public List<TValue> ToList()
    {
      return new List<TValue> { R, G, B };
    }
    public TValue[] ToArray()
    {
      return new TValue[] { R, G, B };
    }
    public override string ToString()
    {
      return "{R = " + R.TToStr() + ", G = " + G.TToStr() + ", B = " + B.TToStr() + "}";
    }
    public void FromString(string str)
    {
      // The pattern matches the ToString format, and each group is parsed back with
      // StrToT<TValue>.
      var m = str.Match("{R = (.*), G = (.*), B = (.*)}");
      R = m.Groups[1].Value.StrToT<TValue>();
      G = m.Groups[2].Value.StrToT<TValue>();
      B = m.Groups[3].Value.StrToT<TValue>();
    }

    public void Deconstruct(out TValue r, out TValue g, out TValue b)
    {
      r = R;
      g = G;
      b = B;
    }

    public void Dispose()
    {
      // Only channel values that implement IDisposable are disposed; the others are skipped.
      foreach (var t in ToList())
      {
        (t as IDisposable)?.Dispose();
      }
    }

    public void CopyForm(RgbSet<TValue> src)
    {
      R = src.R;
      G = src.G;
      B = src.B;
    }

    public RgbSet<TValue> Clone()
    {
      // Channels are copied by assignment, so reference-type values are shared with the clone, and
      // disposing one set affects both.
      RgbSet<TValue> ret = new RgbSet<TValue>();
      ret.CopyForm(this);
      return ret;
    }
  }
}
