/*
 * Estimates events per second from the timestamps of recent Add calls. It keeps at most about 100
 * stamps and drops any older than 3.Sec().Ago(). All access locks on the queue.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data {
	/// <summary>
	/// １秒間のイベント回数を調べる
	/// </summary>
	public class Framerate {
		Queue<DateTime> Dates { get; } = [];
		DateTime Last { get; set; } = DateTime.Now;

		/// <summary>
		/// 起きたときに呼ぶ
		/// </summary>
		public void Add() {
			lock (Dates) {
				Last = DateTime.Now;
				Dates.Enqueue(Last);
				Adjust();
			}
		}
		/// <summary>
		/// 単位はSecond
		/// </summary>
		public double Get() {
			lock (Dates) {
				Adjust();
				if (Dates.Count < 2) {
					return double.NaN;
				} else {
					// The span ends at the last Add, not at the current time, so while idle the
					// rate stays the same until the stamps age out.
					var time = (Last - Dates.First()).TotalSeconds;
					if (time <= 0) {
						return double.NaN;
					} else {
						// Four stamps spanning 1.5 s form 3 intervals of 0.5 s each, which gives 2
						// fps.
						return 1 / (time / (Dates.Count - 1));
					}
				}
			}
		}

		void Adjust() {
			lock (Dates) {
				if (Dates.Count > 100) {
					Dates.RemoveUnderCount(100);
				}
				while (Dates.Any() && Dates.First() < 3.Sec().Ago()) {
					Dates.Dequeue();
				}
			}
		}
		/// <summary>
		/// 簡易的な文字列化
		/// 要はデバッグ用情報
		/// </summary>
		public override string ToString() {
			var v = Get();
			if (v.IsValue()) {
				return v.ToString("0.00") + " fps";
			} else {
				return "";
			}
		}
	}
}
