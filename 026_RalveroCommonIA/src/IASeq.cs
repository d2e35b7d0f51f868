/*
 * Runs a configured set of image-processing tasks as a dependency graph, in parallel where
 * possible. Action seeds a state table: results already present, such as "Input", count as
 * complete, and every other enabled task waits. It then calls ActionTasks, which launches every
 * waiting task whose dependencies are complete, up to a parallel limit. Each finished task marks
 * itself complete, frees private results that no unfinished task still needs, and calls
 * ActionTasks again, so completions drive the rest of the run. The run fails if any task is left
 * incomplete at the end.
 */
using System;
using System.Collections.Generic;
using System.Collections.Concurrent;
using System.Linq;
using System.ComponentModel;
using OpenCvSharp;
using Ralvero.Common.Data;
using Ralvero.Common.Data.Err;
using Disposable = System.IDisposable;
using System.Diagnostics;
namespace Ralvero.Common.IA {
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class IASeq : Disposable {
		public IAConfig Config { get; set; }
		public IAResult Result { get; set; }
		/// <summary>
		/// Maps each task key to Wait, Doing or Complete. It is read and written under
		/// lock(TaskStates) from worker threads.
		/// </summary>
		Dictionary<string, TaskState> TaskStates { get; set; }
		public Boolean CanDisposeWastedTasks { get; set; }
		DateTime BeginDate { get; set; }
		public IASeq() {
			Config = new IAConfig();
			Result = new IAResult();
			CanDisposeWastedTasks=true;
			BeginDate=new DateTime();
		}
		/// <summary>
		/// Stores the supplied result as "Input" and works on a copy of the config. If the config
		/// has an Input task of type IAResultCreateTaskConfig, it is disabled because its result is
		/// already present. A failed Check throws with the message it returned.
		/// </summary>
		public IASeq(IAConfig config, IATaskResult inputResult)
			: this() {
			inputResult.AddAllImageInfo();
			Result.Add("Input", inputResult);
			Config.CopyFrom(config);
			IAResultCreateTaskConfig c = Config.GetTask<IAResultCreateTaskConfig>("Input");
			if(c!=null) c.Enabled=false;
			String msg;
			if(!Config.Check(out msg, Result))
				throw new Exception(msg);
		}
		public void Action() {
			// Also used to name the worker threads of this run.
			BeginDate=DateTime.Now;
			Stopwatch sw=Stopwatch.StartNew();
			if(Result==null) Result=new IAResult();
			Result.TaskOrders.Clear();
			try {
				//TaskStatesの生成
				TaskStates=new Dictionary<string, TaskState>();
				// A key already in Result needs no run, so tasks that depend on it can start
				// straight away.
				foreach(var key in Result.Keys)
					TaskStates.Add(key, TaskState.Complete);

				foreach(var taskConfig in Config.Tasks)
					if(!taskConfig.AlwaysDisabled&&!TaskStates.ContainsKey(taskConfig.Key))
						TaskStates.Add(taskConfig.Key, TaskState.Wait);

				//Resultの領域確保
				foreach(var taskConfig in Config.Tasks)
					if(!taskConfig.AlwaysDisabled&&!Result.ContainsKey(taskConfig.Key))
						Result.Add(taskConfig.Key, new IATaskResult());

				// Only the first batch starts here; later batches start from ActionTask as tasks
				// finish, so when this returns every task that could run has run.
				ActionTasks();//念のためたたいておく。(取りこぼし対策)
								// A task still Wait or Doing here means a dependency never
								// completed, for example because it failed.
								if(!TaskStates.Values.All(x => x==TaskState.Complete))
					throw new Exception(ResStr(1));
			} finally {
				// Set in finally so the elapsed time is recorded even when a task throws.
				Result.Span=sw.Elapsed;
			}
		}
		void ActionTasks() {
			//今実行可能なタスクのインデックスをできるだけ取る。
			var indexes=new List<int>();
			lock(TaskStates) {
				//最大ｎまで
				int maxCount=Config.MaxParallelCount;
				// Slots left = limit minus running tasks. For example, a limit of 4 with 1 task
				// Doing leaves 3.
				maxCount-=TaskStates.Values.Count(x => x==TaskState.Doing);
				maxCount=maxCount.ToOver(1);
				foreach(var i in Config.Tasks.Indexes()) {
					if(maxCount<=0)
						break;
					var taskConfig=Config.Tasks[i];
					if(taskConfig.AlwaysDisabled) continue;
					var key=taskConfig.Key;
					//WAITならば
					if(TaskStates[key]==TaskState.Wait) {
						var used=taskConfig.UsedTaskKeys;
						//全部の依存が解決済みならば
						if(used.Any(x => TaskStates[x]!=TaskState.Complete)==false) {
							indexes.Add(i);
							// Marked Doing inside the lock so that a concurrent ActionTasks call
							// cannot start the same task twice.
							TaskStates[key]=TaskState.Doing;
							maxCount--;
						}
					}
				}
			}
			if(indexes.Count<=0)
				return;
			lock(Result.TaskOrders)
				Result.TaskOrders.Add(indexes.Select(x => Config.Tasks[x].Key).ToList());
			var exs=new ConcurrentQueue<Exception>();
			ParallelForEach(indexes, (i) => {
				try {
					ActionTask(i);
				} catch(Exception ex) {
					ex.SetErr();
					exs.Enqueue(ex);
				}
			});
			// Only the first collected exception is rethrown. A failed task stays Doing, so
			// Action's final check also catches it.
			if(exs.Any())
				throw exs.First();
		}

		static void ParallelForEach<TSource>(List<TSource> source, Action<TSource> body) {
			if(source.Count==0) return;
			// A single item runs inline on the current thread.
			if(source.Count==1) {
				body(source[0]);
				return;
			}
			Program.ParallelForEach(source, body);
		}
		private void ActionTask(Int32 configIndex) {
			if(System.Threading.Thread.CurrentThread.Name.IsNullOrWhiteSpace())
				System.Threading.Thread.CurrentThread.Name="IASeq.ActionTask "+BeginDate.ToYYMMDD_HHMMSS(false);
			var taskConfig=Config.Tasks[configIndex];
			var task=taskConfig.CreateTask();
			try {
				task.Action(taskConfig, Result, Config);
			} catch(AggregateException ex) {
				ex.SetErr();
				// Each inner message gets its own line. Two inner errors "a" and "b" give
				// "･a\n･b".
				String tmpStr=ex.InnerExceptions.Select(x => "･"+x.Message).ToList().JoinStr("\n");
				var newEx=new Exception(ResStr(2).FormatStr(configIndex, taskConfig.Key, tmpStr));
				newEx.SetInnerException(ex);
				throw newEx;
			} catch(Exception ex) {
				ex.SetErr();
				var newEx=new Exception(ResStr(2).FormatStr(configIndex, taskConfig.Key, ex.Message));
				newEx.SetInnerException(ex);
				throw newEx;
			}

			// Complete is set before freeing and rescheduling so that both steps see this task as
			// finished.
			lock(TaskStates)
				TaskStates[taskConfig.Key]=TaskState.Complete;
			DisposeWastedTasks();
			ActionTasks();
		}

		/// <summary>
		/// 必要ない画像、条件を持ったTaskの領域を開放する
		/// </summary>
		void DisposeWastedTasks() {
			if(CanDisposeWastedTasks.Not())
				return;
			var disposed=false;
			lock(TaskStates) {
			// Keys still needed by any unfinished enabled task. Their results must survive.
			var usedKeys=new List<String>();
			//未完のタスクの依存関係を取る
			foreach(var t in Config.Tasks)
				if(t.AlwaysDisabled==false)
					if(TaskStates[t.Key]!=TaskState.Complete) {
						usedKeys.AddRange(t.UsedTaskKeys);
				}
			usedKeys=usedKeys.RemoveOverlap();//重なりを防ぐ
										  //そのうちで完了済みかつ、画像を持っているもの
			var disposableKeys=new List<String>();
			// Only private, enabled, completed tasks that no unfinished task depends on can be
			// freed.
			foreach(var t in Config.Tasks)
				if(t.IsPrivate)
					if(t.AlwaysDisabled==false) {
						//完了タスクで
						if(TaskStates[t.Key]==TaskState.Complete)
							//参考にされてないもの
							if(!usedKeys.Contains(t.Key))
								disposableKeys.Add(t.Key);
					}
			foreach(var k in disposableKeys) {
				var r=Result[k];
				if(r.Disposed==true)//もともと開放済みならば
					continue;
				if(r.Images.IsNullOrEmpty()==true)//もともと画像がなければ
					continue;
				r.Dispose(true);
				disposed=true;
			}
			}
			// Collection runs outside the lock, and only when something was actually disposed.
			if(disposed)
				System.GC.Collect();
		}

		private static String ResStr(Int32 no) { return Program.ResStr.Get("IASeq", no); }
		/// <summary>
		/// Disposes every task result held in Result.
		/// </summary>
		public void Dispose() {
			Result?.Dispose();
		}
	}
}
