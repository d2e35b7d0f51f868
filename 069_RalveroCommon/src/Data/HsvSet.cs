/*
 * Holds three values of one type as hue, saturation and value, and exposes them by name, by index
 * 0 to 2, as a new list or array, and as text. ToString writes the form "{H = .., S = .., V = ..}"
 * through IniBase.TToStr, and FromString reads that same form back through IniBase.StrToT, so the
 * two layouts must change together. Dispose disposes whichever of the three values implement
 * IDisposable and leaves the others untouched.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// HSV(H:色調、S:彩度、V:明度)のセットを表現する
	/// </summary>
	[TypeConverter(typeof(StringConvertableConverter<HsvSet<object>>))]
	public class HsvSet<TValue> : IStringConvertable, IDisposable
	{
		/// <summary>
		/// 色調。
		/// </summary>
		public TValue H { get; set; }

		/// <summary>
		/// 彩度。
		/// </summary>
		public TValue S { get; set; }

		/// <summary>
		/// 明度。
		/// </summary>
		public TValue V { get; set; }

		/// <summary>
		/// <see cref="HsvSet{TValue}"/>クラスのインスタンスを初期化する
		/// </summary>
		public HsvSet() { }

		/// <summary>
		/// <see cref="H"/>, <see cref="S"/>, <see cref="V"/>から<see cref="HsvSet{TValue}"/>クラスのインスタンスを初期化する
		/// </summary>
		/// <param name="h">色調</param>
		/// <param name="s">彩度</param>
		/// <param name="v">明度</param>
		public HsvSet(TValue h, TValue s, TValue v) : this()
		{
			this.H = h;
			this.S = s;
			this.V = v;
		}

		/// <summary>
		/// Lists the indexes the indexer accepts, in the order H, S, V; a new array is built on
		/// each call.
		/// </summary>
		public int[] Indexes
		{
			get { return new int[] { 0, 1, 2 }; }
		}

		public TValue this[int index]
		{
			get
			{
				// Index 0 reads H, 1 reads S and 2 reads V; any other index reaches Exception().
				return index.Switch().Case(0, H).Case(1, S).Case(2, V).Exception();
			}
			set
			{
				index.Switch().Case(0, () => H = value).Case(1, () => S = value).Case(2, () => V = value).Exception();
			}
		}

		public void CopyFrom(HsvSet<TValue> src)
		{
			H = src.H;
			S = src.S;
			V = src.V;
		}

		public List<TValue> ToList()
		{
			return new List<TValue>() { H, S, V };
		}

		public TValue[] ToArray()
		{
			return new TValue[] { H, S, V };
		}

		public override string ToString()
		{
			return "{H = " + IniBase.TToStr(H) + ", S = " + IniBase.TToStr(S) + ", V = " + IniBase.TToStr(V) + "}";
		}

		public void FromString(string str)
		{
			// The labels, separators and braces in this pattern must match the text that ToString
			// produces.
			var m = str.Match(@"{H = (.*), S = (.*), V = (.*)}");
			H = IniBase.StrToT<TValue>(m.Groups[1].Value);
			S = IniBase.StrToT<TValue>(m.Groups[2].Value);
			V = IniBase.StrToT<TValue>(m.Groups[3].Value);
		}

		public void Dispose()
		{
			foreach (var item in ToList())
			{
				var disposable = item as IDisposable;
				if (disposable != null)
				{
					disposable.Dispose();
				}
			}
		}

	}
}
