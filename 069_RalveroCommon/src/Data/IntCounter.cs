using System;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// 整数型カウンタ。
	/// </summary>
	public class IntCounter
	{
		/// <summary>
		/// 現在のカウンタ値。
		/// </summary>
		public int Value { get; private set; }

		/// <summary>
		/// カウンタの下限。
		/// </summary>
		public int MinLimit { get; set; }

		/// <summary>
		/// カウンタをアップした後、actionを実行してから、カウンタをダウンします。
		/// </summary>
		/// <param name="action"></param>
		public void Up(Action action)
		{
			this.Up(() =>
			{
				action();
				return true;
			});
		}

		/// <summary>
		/// カウンタをアップした後、funcを実行してから、カウンタをダウンします。
		/// </summary>
		/// <typeparam name="T">funcの戻り値</typeparam>
		/// <param name="func">実行する関数</param>
		/// <returns>funcの実行結果</returns>
		public T Up<T>(Func<T> func)
		{
			// Down is in finally, so the count is restored even when func throws.
			try
			{
				this.Up();
				return func();
			}
			finally
			{
				this.Down();
			}
		}

		/// <summary>
		/// カウンタをアップします。
		/// </summary>
		public void Up()
		{
			// Every change is clamped to MinLimit, so Down at the limit leaves Value unchanged.
			lock (this)
			{
				this.Value++;
				this.Validate();
			}
		}

		/// <summary>
		/// カウンタをダウンします。
		/// </summary>
		public void Down()
		{
			lock (this)
			{
				this.Value--;
				this.Validate();
			}
		}

		/// <summary>
		/// カウンタをリセットします。
		/// </summary>
		public void Reset()
		{
			lock (this)
			{
				// The lock is re-entrant, so calling the locked overload from here is allowed.
				this.Reset(0);
			}
		}

		/// <summary>
		/// カウンタをリセットします。
		/// </summary>
		/// <param name="value">カウンタ値</param>
		public void Reset(int value)
		{
			lock (this)
			{
				this.Value = value;
				this.Validate();
			}
		}

		private void Validate()
		{
			lock (this)
			{
				// Raises Value to at least MinLimit; there is no upper bound.
				this.Value = this.Value.ToOver(this.MinLimit);
			}
		}
	}
}
