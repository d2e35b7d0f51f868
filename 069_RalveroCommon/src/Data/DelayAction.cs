/*
 * Debounces calls. Each BeginInvoke restarts a stopwatch, and only a call that finds the stopwatch
 * stopped hands WaitAndInvoke to Skin.Async. That loop polls every millisecond until DelayTime
 * passes with no restart, then resets the stopwatch and runs Action once.
 */
using System;
using System.Diagnostics;

namespace Ralvero.Common.Data {
	/// <summary>
	/// 最後にメソッドが呼ばれてから、しばらく(DelayTime)呼ばれなかったら、メソッドの処理を実行するクラス<para/>
	/// [主な用途] <para/>
	/// ペイントやデータ処理、子画面表示など、頻繁に呼ばれるがいちいち処理をすると、重いので、間引きして処理させたい時<para/>
	/// TCP/IP,USBなどの処理、エラー処理ダイアログなど、頻繁に来るが、頻繁に処理すると通信関係がストレスになるので、間引きしたい時
	/// </summary>
	public class DelayAction {
		private TimeSpan DelayTime { get; } // 判定時間
		private Action            Action    { get; } // メソッドの実処理

		private Stopwatch StartSw { get; } = new Stopwatch();

		public DelayAction(TimeSpan delayTime, Action action) {
			DelayTime   = delayTime;
			this.Action = action;
		}

		/// <summary>
		/// 間引きしつつ、メソッドを呼ぶ
		/// </summary>
		public void BeginInvoke() {
			lock (this) {
				var isNeedWait = false;
				lock (this.StartSw) {
					// A running stopwatch means a wait loop is already pending and will see this
					// restart, so no second loop is started.
					isNeedWait = this.StartSw.IsRunning.Not();

					// 基準経過時間をタイマーにセットする
					this.StartSw.Restart();
				}

				// 待機中の処理が無い場合、
				if (isNeedWait) {
					// 時間待ちをして処理する
					Skin.Async(this.WaitAndInvoke);
				}
			}
		}

		private void WaitAndInvoke() {
			// 最後の呼び出し時から、DelayTime 経過するまでループ
			while (true) {
				lock (this.StartSw) {
					if (this.StartSw.Elapsed > DelayTime) {
						// DelayTime 経過し、経過時間をクリア
						this.StartSw.Reset();
						break;
					}
				}

				1.MSec().Sleep();
			}

			// 間引きした結果、処理を実行
			this.Action();
		}
	}
}
