/*
 * Caches the results of a value-creating function by key, keeping at most MaxCount entries and
 * dropping the oldest first. Get builds a key with KeyCreater and polls every millisecond until no
 * other caller is creating that key. It then returns a cached value no older than MaxTime, or it
 * calls the creator and stores the result. Get releases the key it claimed on each exit path, so
 * callers waiting on that key can go on.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;

namespace Ralvero.Common.Data
{
	public class Memoizer<TArgs, TValue>
	{
		private Func<TArgs, TValue> ValueCreater { get; }

		public bool LogEnabled { get; set; } = false;

		public int MaxCount { get; set; } = 4;

		public TimeSpan MaxTime { get; set; } = 1.Minute();

		/// <summary>
		/// Defaults to the argument itself, so cache hits depend on the argument's Equals.
		/// </summary>
		public Func<TArgs, object> KeyCreater { get; set; } = args => args;

		private List<MemoizerItem<TValue>> Items { get; } = new List<MemoizerItem<TValue>>();

		// キーが作成中であることを示す情報。
		// 同じキーが複数のスレッドで同時に作成されることを防ぐために使用する。
		private List<object> CreatingKeys { get; } = new List<object>();

		public Memoizer(Func<TArgs, TValue> valueCreater)
		{
			this.ValueCreater = valueCreater;
		}

		public TValue Get(TArgs args)
		{
			var key = this.KeyCreater(args);

			#region 同じキーで作成中かを判定し、作成中ならば待つ

			while (true)
			{
				lock (this.CreatingKeys)
				{
					if (CreatingKeys.Any(key).Not())
					{
						// キーが作成中であることを自身で登録
						CreatingKeys.Add(key);
						break;
					}
				}

				1.MSec().Sleep();
			}

			#endregion

			lock (this.Items)
			{
				// キャッシュにあったらそれを返す
				var item = this.Items.FirstOrDefault(x => x.Key.Equals(key));
				// An entry older than MaxTime is not returned; instead the value is created again
				// and Add appends a new entry.
				if (item != null && item.Stopwatch.Elapsed <= this.MaxTime)
				{
					lock (this.CreatingKeys)
					{
						// キーが作成中であることを解除する
						CreatingKeys.RemoveAll(x => x.Equals(key));
					}
					if (LogEnabled) Log.Add("Memoizer", string.Format("{0} GetOnly [Key={1} Count={2}]", "Get", key, Items.Count), false);
					return item.Value;
				}
			}

			// The key was registered in the same lock step as the wait above.
			try
			{
				// キャッシュになかったら作る
				var createdItem = this.ValueCreater(args);
				Add(key, createdItem);
				if (LogEnabled) Log.Add("Memoizer", string.Format("{0} GetAndCreate [Key={1} Count={2}]", "Get", key, Items.Count), false);
				return createdItem;
			}
			finally
			{
				lock (this.CreatingKeys)
				{
					// キーが作成中であることを解除する
					CreatingKeys.RemoveAll(x => x.Equals(key));
				}
			}
		}

		private void Add(object key, TValue value)
		{
			lock (this.Items)
			{
				this.Items.Add(new MemoizerItem<TValue>(key, value));
				while (true)
				{
					if (this.Items.IsNullOrEmpty()) return;
					// Removes entries from the front while the count is over MaxCount or the
					// oldest entry is older than MaxTime; with MaxCount 4, adding a fifth entry
					// removes the first one.
					if (this.Items.Count <= MaxCount && this.Items.First().Stopwatch.Elapsed <= MaxTime) return;
					this.Items.RemoveAt(0);
				}
			}
		}
	}

	class MemoizerItem<TValue>
	{
		public object Key { get; }

		public TValue Value { get; }

		public Stopwatch Stopwatch { get; } = Stopwatch.StartNew();

		public MemoizerItem(object key, TValue value)
		{
			this.Key = key;
			this.Value = value;
		}
	}

}
