/*
 * Keeps a process-wide registry of ThreadInfo records keyed by thread id, guarded by a lock on the
 * dictionary. AddCurrentThread registers the calling thread and is also the path for storing its
 * log and error text. Refresh runs at most once every 10 seconds. It marks records whose threads
 * have ended, disposes and drops them 3 seconds later, and on .NET Framework also adds a record
 * for every OS thread of the process. MainThreadInfo points to the record whose managed thread id
 * is 1.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Threading;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// スレッドマネージャ
	/// </summary>
	public static class ThreadInfoManager
	{
		private static Dictionary<int, ThreadInfo> Items { get; }
		private static Stopwatch RefreshedStopwatch { get; }

		/// <summary>
		/// メインスレッドの情報
		/// </summary>
		public static ThreadInfo MainThreadInfo { get; private set; }

		static ThreadInfoManager()
		{
			RefreshedStopwatch = new Stopwatch();
			Items = new Dictionary<int, ThreadInfo>();
		}

		/// <summary>
		/// スレッドを追加する
		/// </summary>
		internal static ThreadInfo AddCurrentThread(string createdMemo = "")
		{
			return Skin.ExceptionIgnore(() =>
			{
				lock (Items)
				{
					Refresh();

					// Lookup uses the OS thread id of the caller.
					int id = AppDomain.GetCurrentThreadId();
					ThreadInfo ret = Items.ValueOrDefault(id);
					if (ret != null)
					{
						// A record created by AddThread from the process thread list has no
						// managed Thread yet; it is attached here the first time that thread calls
						// in.
						if (ret.Thread == null)
						{
							ret.SetCurrentThread();
							RefreshMainThreadInfo(ret);
						}
						// An empty memo leaves any existing memo unchanged.
						if (createdMemo != "")
						{
							ret.CreatedMemo = createdMemo;
						}
						ret.Refresh();
						return ret;
					}
					ret = new ThreadInfo();
					ret.CreatedMemo = createdMemo;
					Items.Add(ret.Id, ret);
					RefreshMainThreadInfo(ret);
					return ret;
				}
			});
		}

		private static void RefreshMainThreadInfo(ThreadInfo info)
		{
			// Managed thread id 1 is taken as the main thread.
			if (info.Thread?.ManagedThreadId == 1)
			{
				MainThreadInfo = info;
			}
		}

		/// <summary>
		/// カレントスレッドの情報を取得する
		/// </summary>
		public static ThreadInfo GetCurrentInfo()
		{
			return AddCurrentThread();
		}

		private static void AddThread(ProcessThread processThread)
		{
			Skin.ExceptionIgnore(() =>
			{
				lock (Items)
				{
					if (!Items.ContainsKey(processThread.Id))
					{
						ThreadInfo ret = new ThreadInfo(processThread);
						Items.Add(ret.Id, ret);
					}
				}
			});
		}

		/// <summary>
		/// 処理ログを保存する
		/// </summary>
		internal static void SetCurrentThreadLog(string log)
		{
			AddCurrentThread().LastLog = log;
		}

		/// <summary>
		/// エラーメッセージを保存する
		/// </summary>
		internal static void SetCurrentThreadErrMsg(string errMsg)
		{
			AddCurrentThread().LastErrMsg = errMsg;
		}

		/// <summary>
		/// 情報を更新する
		/// </summary>
		public static void Refresh()
		{
			// Calls within 10 seconds of the last refresh return at once. The first call finds the
			// stopwatch stopped, so it always proceeds.
			if (RefreshedStopwatch.IsRunning
				&& RefreshedStopwatch.Elapsed < 10.Sec())
			{
				return;
			}
			RefreshedStopwatch.Restart();

			Skin.ExceptionIgnore(() =>
			{
				lock (Items)
				{
					if (ValdaTec.IsDotNetCore)
					{
						// .NET Coreのとき
						foreach (var itemKeyValue in Items)
						{
							// On .NET Core a record is marked quit when its managed thread is no
							// longer alive.
							if (!Items[itemKeyValue.Key].IsQuit
								&& !Items[itemKeyValue.Key].Thread.IsAlive)
							{
								itemKeyValue.Value.QuitDate = DateTime.Now;
							}
						}
					}
					else
					{
						// .NET Frameworkのとき
						using (Process procCurrent = Process.GetCurrentProcess())
						{
							// Ids of the live OS threads are collected first, so that records
							// missing from this snapshot can be marked quit below.
							List<int> ids = new List<int>();
							foreach (ProcessThread thread in procCurrent.Threads)
							{
								ids.Add(thread.Id);
							}

							for (int i = 0; i < procCurrent.Threads.Count; i++)
							{
								AddThread(procCurrent.Threads[i]);
							}

							foreach (var itemKeyValue in Items)
							{
								if (!Items[itemKeyValue.Key].IsQuit
									&& !ids.Contains(itemKeyValue.Key))
								{
									itemKeyValue.Value.QuitDate = DateTime.Now;
								}
							}
						}
					}

					// Keys are copied because entries are removed during the loop. A record is
					// disposed and dropped once 3 seconds or more have passed since its QuitDate.
					List<int> oldIds = new List<int>(Items.Keys);
					foreach (var id in oldIds)
					{
						if (Items[id].IsQuit)
						{
							if ((DateTime.Now - Items[id].QuitDate).TotalSeconds >= 3)
							{
								Items[id].Dispose();
								Items.Remove(id);
							}
						}
					}

					foreach (ThreadInfo item in Items.Values)
					{
						item.Refresh();
					}
				}
			});
		}

		/// <summary>
		/// 情報取得
		/// </summary>
		public static List<ThreadInfo> GetInfos()
		{
			List<ThreadInfo> ret;
			lock (Items)
			{
				ret = new List<ThreadInfo>(KeyValuePairMixIn.Values(Items));
			}
			// Sorting happens outside the lock. Records without a ProcessThread have the default
			// StartTime, so they sort first.
			ret.Sort((x, y) =>
			{
				return x.StartTime.CompareTo(y.StartTime);
			});
			return ret;
		}
	}
}
