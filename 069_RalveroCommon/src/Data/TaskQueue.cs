/*
 * Runs queued tasks one at a time on a background worker. Add stores unstarted tasks in a queue
 * that is guarded by locking on itself. DoWork is started by the constructor through AsyncWork and
 * polls every millisecond. It dequeues a task only while ActiveTask is null, starts it, and a
 * continuation clears ActiveTask once that task finishes. Cancellation ends the loop only when no
 * task is active and the queue is empty.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// Taskキュー
	/// </summary>
	public class TaskQueue : IDisposable
	{
		private Task ActiveTask { get; set; }
		private Queue<Task> Tasks { get; } = new Queue<Task>();
		private AsyncWork Work { get; } = new AsyncWork();

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public TaskQueue()
		{
			this.Work.Start(this.DoWork);
		}

		private void DoWork()
		{
			while (true)
			{
				// The 1 ms sleep keeps the polling loop from spinning the CPU while it is idle or
				// waiting on a running task.
				Thread.Sleep(1);

				if (this.ActiveTask == null)
				{
					lock (this.Tasks)
					{
						if (0 < this.Tasks.Count)
						{
							this.ActiveTask = this.Tasks.Dequeue();
						}
						else
						{
							// Cancellation is checked only when the queue is empty, so pending
							// tasks still run first; calling Clear before Cancel drops them.
							if (this.Work.CancellationPending)
							{
								break;
							}
							continue;
						}
					}

					this.ActiveTask?.Start();

					// The continuation runs whether the task completes, faults or is cancelled,
					// and clearing ActiveTask lets the next pass dequeue; its null return value is
					// not used.
					this.ActiveTask?.ContinueWith(x =>
					{
						Task ret = null;
						this.ActiveTask = null;
						return ret;
					});
				}
			}
		}

		/// <summary>
		/// 実行中かどうか
		/// </summary>
		public bool IsBusy
		{
			get
			{
				lock (this.Tasks)
				{
					return (this.ActiveTask != null) || (1 <= this.Tasks.Count);
				}
			}
		}

		/// <summary>
		/// タスクキューの数
		/// </summary>
		public int Count
		{
			get
			{
				lock (this.Tasks)
				{
					return this.Tasks.Count;
				}
			}
		}

		/// <summary>
		/// 追加する
		/// </summary>
		/// <param name="task"></param>
		public void Add(Task task)
		{
			// The worker calls Start on each task, which throws for a task that has already
			// started, so only tasks in the Created state are accepted.
			if (task.Status != TaskStatus.Created)
			{
				throw Exceptions.ArgumentInvalid("task.Status != TaskStatus.Created");
			}

			lock (this.Tasks)
			{
				this.Tasks.Enqueue(task);
			}
		}

		/// <summary>
		/// 追加する
		/// </summary>
		/// <param name="taskFunc"></param>
		public void Add(Func<Task> taskFunc)
		{
			this.Add(new Task(() =>
			{
				// Waiting here keeps the wrapper task running until the asynchronous work
				// finishes, so the next queued item does not start early.
				taskFunc.Invoke().Wait();
			}));
		}

		/// <summary>
		/// クリアする
		/// </summary>
		public void Clear()
		{
			lock (this.Tasks)
			{
				this.Tasks.Clear();
			}
		}

		/// <summary>
		/// 終了する
		/// </summary>
		public void Cancel()
		{
			this.Work.Cancel();
		}

		/// <summary>
		/// 削除する
		/// </summary>
		public void Dispose()
		{
			this.Cancel();
		}

		/// <summary>
		/// 待機する
		/// </summary>
		/// <param name="timeoutMsec"></param>
		public void Wait(double timeoutMsec)
		{
			this.Work.Wait(timeoutMsec);
		}

		/// <summary>
		/// 待機する
		/// </summary>
		public void Wait()
		{
			this.Work.Wait();
		}

		/// <summary>
		/// 終了し、待機する
		/// </summary>
		/// <param name="timeoutMsec"></param>
		public void CancelAndWait(double timeoutMsec)
		{
			this.Work.CancelAndWait(timeoutMsec);
		}

		/// <summary>
		/// 終了し、待機する
		/// </summary>
		public void CancelAndWait()
		{
			this.Work.CancelAndWait();
		}
	}
}
