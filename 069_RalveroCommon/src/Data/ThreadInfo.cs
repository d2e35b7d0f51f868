/*
 * Holds display information for one thread. This covers the managed Thread when known, the
 * matching OS ProcessThread on .NET Framework, a display name, the last log and error text, and
 * the start and quit times. Refresh releases the Thread once it is no longer alive and sets
 * QuitDate. IsQuit and State treat a default QuitDate as still running. ThreadInfoManager creates
 * these records and calls Refresh and Dispose on them.
 */
using System;
using System.Diagnostics;
using System.Threading;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// スレッドの情報
	/// </summary>
	public class ThreadInfo : IDisposable
	{
		/// <summary>
		/// スレッド
		/// </summary>
		public Thread Thread { get; private set; }

		/// <summary>
		/// カレントスレッドを登録する
		/// </summary>
		public void SetCurrentThread()
		{
			this.Thread = Thread.CurrentThread;
			// Without a thread the id falls back to 0.
			this.ManagedThreadId = this.Thread?.ManagedThreadId ?? 0;
			this.Refresh();
		}

		private ProcessThread ProcessThread { get; set; }

		/// <summary>
		/// スレッド情報の参照終了になった日時。
		/// </summary>
		public DateTime QuitDate { get; set; }

		/// <summary>
		/// 名前
		/// </summary>
		public string Name { get; private set; } = "";
		public string OldName { get; private set; } = "";

		/// <summary>
		/// 処理ログ
		/// </summary>
		public string LastLog { get; set; }

		/// <summary>
		/// エラーメッセージ
		/// </summary>
		public string LastErrMsg { get; set; }

		/// <summary>
		/// 作成時のメモ(InfLibのみ)
		/// </summary>
		public string CreatedMemo { get; internal set; } = "";

		/// <summary>
		/// 開始時刻
		/// </summary>
		public DateTime StartTime { get; }

		/// <summary>
		/// コンストラクタ(カレントスレッド)
		/// </summary>
		public ThreadInfo()
		{
			this.QuitDate = new DateTime();
			this.Thread = Thread.CurrentThread;
			this.ManagedThreadId = this.Thread?.ManagedThreadId ?? 0;

			// The OS thread is found by matching the current OS thread id against the process
			// thread list. On other runtimes ProcessThread stays null.
			if (ValdaTec.IsDotNetFw)
			{
				int id = AppDomain.GetCurrentThreadId();
				using (Process process = Process.GetCurrentProcess())
				{
					int count = process.Threads.Count;
					for (int i = 0; i < count; i++)
					{
						if (process.Threads[i].Id == id)
						{
							this.ProcessThread = process.Threads[i];
							break;
						}
					}
				}
			}

			// Without a ProcessThread, StartTime stays at the default DateTime.
			this.StartTime = this.ProcessThread?.StartTime ?? new DateTime();
			this.LastLog = "";
			this.LastErrMsg = "";
			this.Refresh();
		}

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public ThreadInfo(ProcessThread processThread)
		{
			this.QuitDate = new DateTime();
			// A record created from the process thread list has no managed Thread until that
			// thread registers itself through SetCurrentThread.
			this.Thread = null;
			this.ProcessThread = processThread;
			this.StartTime = this.ProcessThread?.StartTime ?? new DateTime();
			this.LastLog = "";
			this.LastErrMsg = "";
			this.Refresh();
		}

		/// <summary>
		/// 情報を更新する
		/// </summary>
		public void Refresh()
		{
			if (this.Thread != null)
			{
				// A dead thread is released and the quit time is set only once; a QuitDate that is
				// already set is kept.
				if (!this.Thread.IsAlive)
				{
					this.Thread = null;
					if (this.QuitDate == new DateTime())
					{
						this.QuitDate = DateTime.Now;
					}
				}
			}

			// Example: a live thread named "Worker" shows "Worker". After it ends, with OldName
			// "Worker", it shows "(Thread Null Old:Worker)". An unnamed live thread with no
			// OldName shows "(No Name)".
			string newName = (this.Thread == null)
				? this.GetNameForThreadNull()
				: this.Thread.Name ?? this.GetNameForNoName();
			bool isNewName = this.Name != newName;
			this.Name = newName;

			// OldName remembers only real, non-blank thread names, so the placeholder text never
			// gets nested inside itself.
			if ((this.Thread != null)
				&& (!string.IsNullOrWhiteSpace(this.Thread.Name)))
			{
				this.OldName = newName;
			}

			// A change of name on a live thread is treated as a different job, so the stored log
			// and error are cleared.
			if (isNewName && (this.Thread != null))
			{
				this.LastLog = "";
				this.LastErrMsg = "";
			}
		}

		private string GetNameForThreadNull() => $"(Thread Null{(string.IsNullOrWhiteSpace(this.OldName) ? "" : " Old:" + this.OldName)})";
		private string GetNameForNoName() => $"(No Name{(string.IsNullOrWhiteSpace(this.OldName) ? "" : " Old:" + this.OldName)})";

		/// <summary>
		/// 終了済みかどうか
		/// </summary>
		public bool IsQuit => this.QuitDate != new DateTime();

		/// <summary>
		/// 削除する
		/// </summary>
		public void Dispose()
		{
			this.Thread = null;
			// After Dispose, TotalProcessorTime reads zero and Id falls back to the managed thread
			// id.
			this.ProcessThread?.Dispose();
			this.ProcessThread = null;
		}

		/// <summary>
		/// 状態
		/// </summary>
		public string State
		{
			get
			{
				if (this.IsQuit)
				{
					return "Quit";
				}
				if (this.Thread == null)
				{
					return "";
				}
				return this.Thread.ThreadState.ToString();
			}
		}

		/// <summary>
		/// プロセッサーの利用時間
		/// </summary>
		public TimeSpan TotalProcessorTime
		{
			get
			{
				try
				{
					// A quit thread, a record without a ProcessThread and any exception from the
					// OS query each report zero time.
					if (this.IsQuit)
					{
						return new TimeSpan();
					}
					return this.ProcessThread?.TotalProcessorTime ?? new TimeSpan();
				}
				catch
				{
					return new TimeSpan();
				}
			}
		}

		/// <summary>
		/// ManagedThreadId
		/// </summary>
		private int ManagedThreadId { get; set; }

		/// <summary>
		/// ID
		/// </summary>
		public int Id => this.ProcessThread?.Id ?? this.ManagedThreadId;

		/// <summary>
		/// StackTraceの取得
		/// </summary>
		/// <returns>StackTrace</returns>
		public StackTrace GetStackTrace()
		{
			try
			{
				if (this.Thread == null)
				{
					return null;
				}

				// The calling thread's own stack is captured directly, without suspending it.
				if (Current.Thread == this.Thread)
				{
					return new StackTrace(this.Thread, true);
				}

				// Another thread is suspended while its stack is captured and resumed afterwards;
				// an exception from either call makes the method return null.
				this.Thread.Suspend();
				var ret = Skin.ExceptionIgnore(() =>
				{
					return new StackTrace(this.Thread, true);
				});
				this.Thread.Resume();
				return ret;
			}
			catch
			{
				return null;
			}
		}
	}
}
