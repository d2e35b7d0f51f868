/*
 * Referable<T> boxes a struct in a class, so several holders share one mutable Value.
 */
using System;

namespace Ralvero.Common.Data
{
  /// <summary>値型を参照として扱うためのラッパー</summary>
  public class Referable<T> where T : struct
  {
    public T Value;
    public Referable() : this(new T()) { }
    public Referable(T value)
    {
      Value = value;
    }
    public static explicit operator T(Referable<T> value)
    {
      // The explicit cast returns the current Value.
      return value.Value;
    }
    public override bool Equals(object other)
    {
      if (other == null)
      {
        return false;
      }
      return Value.Equals(other);
    }

    public override int GetHashCode()
    {
      // The hash and the text both come from the wrapped Value.
      return Value.GetHashCode();
    }
    public override string ToString()
    {
      return Value.ToString();
    }

  }
}
