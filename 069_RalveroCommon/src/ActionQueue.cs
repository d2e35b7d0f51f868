using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Threading;
using Ralvero.Common.Data;

namespace Ralvero.Common
{
	/// <summary>
	/// Runs queued actions one at a time on a single worker, in the order they were added.
	/// </summary>
	public class ActionQueue : IDisposable
	{
		private Queue<Action> Actions { get; } = new Queue<Action>();
		private Action ActiveAction { get; set; }
		private AsyncWork Work { get; } = new AsyncWork();

		public ISynchronizeInvoke InvokeSource { get; set; }

		public ActionQueue()
		{
			this.Work.Start(DoWork);
		}

		private void DoWork()
		{
			while (true)
			{
				// Sleeps 1 ms on each pass so an idle queue does not spin a core.
				Thread.Sleep(1);

				if (this.ActiveAction == null)
				{
					lock (this.Actions)
					{
						if (this.Actions.Count <= 0)
						{
							// Cancellation is honored only once the queue is empty, so actions
							// already queued still run.
							if (this.Work.CancellationPending)
								break;
							continue;
						}

						var action = this.Actions.Dequeue();

						// ActiveAction clears itself only after the action returns, so IsBusy
						// stays true while it runs.
						this.ActiveAction = () =>
						{
							Skin.ExceptionResult(() =>
							{
								action();
							});
							this.ActiveAction = null;
						};
					}

					// Read once so a concurrent change cannot switch targets mid-dispatch.
					var invSrc = InvokeSource;

					if (invSrc == null)
					{
						this.ActiveAction();
					}
					else
					{
						// Invoke blocks, so the worker waits for the action on the invoking thread
						// before taking the next one.
						invSrc.Invoke(this.ActiveAction, null);
					}
				}
			}
		}

		/// <summary>
		/// 動作中または待機アクションが存在する、
		/// つまりビジー状態ならばTrueを返します。
		/// </summary>
		public bool IsBusy { get { lock (this.Actions) return (this.ActiveAction != null || 1 <= this.Actions.Count); } }

		/// <summary>
		/// 待機アクション数
		/// </summary>
		public int Count { get { lock (this.Actions) return this.Actions.Count; } }

		/// <summary>
		/// 待機アクションを追加する。
		/// </summary>
		public void Add(Action action)
		{
			lock (this.Actions)
			{
				this.Actions.Enqueue(action);
			}
		}

		/// <summary>
		/// 待機アクションを全て削除する。
		/// </summary>
		public void Clear()
		{
			lock (this.Actions)
			{
				this.Actions.Clear();
			}
		}

		/// <summary>
		/// Dispose
		/// </summary>
		public void Dispose()
		{
			this.Cancel();
		}

		/// <summary>
		/// スレッド終了を要求する実装（キャンセル）
		/// </summary>
		public void Cancel()
		{
			this.Work.Cancel();
		}

		/// <summary>
		/// 現在動作中のアクションが終了するまで待機する。
		/// </summary>
		public void Wait(double timeoutMsec)
		{
			this.Work.Wait(timeoutMsec);
		}

		/// <summary>
		/// 現在動作中のアクションが終了するまで待機する。
		/// </summary>
		public void Wait()
		{
			this.Work.Wait();
		}

		/// <summary>
		/// アクションキャンセルを要求し、
		/// 現在のアクションが終了するまで待機する。
		/// </summary>
		public void CancelAndWait(double timeoutMsec)
		{
			this.Work.CancelAndWait(timeoutMsec);
		}

		/// <summary>
		/// アクションキャンセルを要求し、
		/// 現在のアクションが終了するまで待機する。
		/// </summary>
		public void CancelAndWait()
		{
			this.Work.CancelAndWait();
		}
	}
}
