/*
 * Keeps an ordered list of task configurations and stores them in an ini-style store, which is
 * SQLite when the path ends in ".DB". The "Tasks" section holds FilePath, Count and
 * MaxParallelCount, and each task gets a "Task{i}" section headed by its type's full name. On
 * reading, each task is recreated by reflection from that name. Validate clamps the parallel count
 * and gives unique keys to tasks whose key is blank. Check tests key uniqueness and references,
 * and WriteDotFile draws the dependencies. IAConfigCache reuses a read IAConfig per path until the
 * file's write time moves by more than a second.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI.New.UControl;

namespace Ralvero.Common.IA {
	public class IAConfig : ConfigBase {
		/// <summary>
		/// The position in this list is the i of the "Task{i}" section, and it is the number shown
		/// in dot labels and in Check messages.
		/// </summary>
		public List<IATaskConfigBase> Tasks { get; private set; }

		public string FilePath { get; set; }
		public int MaxParallelCount { get; set; }

		/// <summary>
		/// Runs once before any IAConfig is created, so GalneLix is initialised before steps are read
		/// or built.
		/// </summary>
		static IAConfig() {
			GalneLix.Initialize();
		}

		public IAConfig() {
			Tasks = new List<IATaskConfigBase>();
			FilePath = "";
			MaxParallelCount = 32;
		}

		protected override string DefaultFilePath {
			get {
				return "";
			}
		}

		protected override Data.IniBase CreateIni(string path) {
			// The check ignores case, so "cfg.db" and "CFG.DB" both open an IniOnSQLite.
			if (StringMixIn.Right(path, 3).ToUpper() == ".DB") {
				return new IniOnSQLite(path);
			} else {
				return base.CreateIni(path);
			}
		}

		protected override bool ReadInner(IniBase ini) {
			ini.Section = "Tasks";
			// If the key is absent, FilePath falls back to the path of the store being read.
			FilePath = ini.GetValue("FilePath", ini.FilePath);
			var count = ini.GetValue("Count", 0);
			MaxParallelCount = ini.GetValue("MaxParallelCount", 32);
			// The list is cleared so a repeated read does not append. If a task's Read fails,
			// false is returned and the tasks read so far stay in the list.
			Tasks.Clear();
			for (var i = 0; i < count; i++) {
				ini.Section = "Task" + i;
				var className = ini.GetValue("ClassName", "");
				// A class name that cannot be resolved throws from here rather than making
				// ReadInner return false.
				var task = TaskConfigClassNameToObj(className);
				if (!task.Read(ini)) {
					return false;
				}
				Tasks.Add(task);
			}
			return true;
		}

		protected override bool WriteInner(IniBase ini, bool all) {
			ini.Section = "Tasks";
			if (all) {
				ini.SetValue("FilePath", FilePath);
			}
			ini.SetValue("Count", Tasks.Count);
			ini.SetValue("MaxParallelCount", MaxParallelCount);
			for (var i = 0; i < Tasks.Count; i++) {
				ini.Section = "Task" + i;
				// The full type name is what ReadInner feeds back into TaskConfigClassNameToObj.
				// Because it contains dots, it is used as given.
				ini.SetValue("ClassName", Tasks[i].GetType().FullName);
				if (!Tasks[i].Write(ini, all)) {
					return false;
				}
			}
			return true;
		}

		public IATaskConfigBase TaskConfigClassNameToObj(string className) {
			var fullName = "";
			Type classType = null;
			try {
				fullName = className;
				// A name without a dot is resolved in this namespace, e.g.
				// "IAContourDrawTaskConfig" becomes "Ralvero.Common.IA.IAContourDrawTaskConfig".
				if (!fullName.Contains('.')) {
					fullName = "Ralvero.Common.IA." + fullName;
				}
				// Type.GetType with a name that is not assembly-qualified searches only the
				// calling assembly and mscorlib.
				classType = Type.GetType(fullName);
				return Activator.CreateInstance(classType) as IATaskConfigBase;
			} catch (System.Exception ex) {
				Log.Add(ex);
				Log.Add(StringMixIn.FormatStr("IAConfig.TaskConfigClassNameToObj fullName={0} classType={1}", fullName, classType == null ? "" : classType.FullName), StartUp: false);
				// The exception is logged with the names it tried and then rethrown unchanged to
				// the caller.
				throw;
			}
		}

		public override void Validate() {
			MaxParallelCount = MaxParallelCountRange.ValidateValue(MaxParallelCount);
			foreach (var i in Tasks.Indexes()) {
				Tasks[i].Validate();
				if (Tasks[i].Key.IsNullOrWhiteSpace()) {
					ResetTaskKey(Tasks[i]);
				}
			}
		}

		/// <summary>
		/// Tries DefaultKey, then DefaultKey+"2", "3" and so on, comparing case-insensitively with
		/// the other tasks' keys. For example, DefaultKey "Draw" with existing keys "draw" and
		/// "Draw2" gives "Draw3".
		/// </summary>
		private void ResetTaskKey(IATaskConfigBase taskConfig) {
			var taskKeys = Tasks.Where(x => x != taskConfig).ToList(x => x.Key);
			var i = 1;
			while (true) {
				var key = taskConfig.DefaultKey + (i >= 2 ? i.ToString() : "");
				if (taskKeys.ContainsIgnoreCase(key)) {
					i++;
				} else {
					taskConfig.Key = key;
					return;
				}
			}
		}

		public Range<int> MaxParallelCountRange {
			get {
				return Range.New(1, 64);
			}
		}

		/// <summary>
		/// Disabled tasks are left out of both tests. Result keys are added only after the
		/// duplicate test, so they can satisfy references but never count as duplicates. Key
		/// comparisons here are case-sensitive.
		/// </summary>
		public bool Check(out string errMsg, IAResult result) {
			errMsg = "";
			var taskKeys = new List<string>();
			foreach (var task in Tasks) {
				if (!task.AlwaysDisabled) {
					taskKeys.Add(task.Key);
				}
			}
			foreach (var taskKey in taskKeys) {
				if (taskKeys.Count(x => x == taskKey) >= 2) {
					errMsg = StringMixIn.FormatStr("task key overlap [{0}]", taskKey);
					return false;
				}
			}
			taskKeys.AddRange(result.Keys);
			foreach (var i in Tasks.Indexes()) {
				var task = Tasks[i];
				if (!task.AlwaysDisabled) {
					foreach (var useTaskKey in task.UsedTaskKeys) {
						if (!taskKeys.Contains(useTaskKey)) {
							errMsg = StringMixIn.FormatStr("{0}.{1}\rnot found task key [{2}]", i, task.Key, useTaskKey);
							return false;
						}
					}
				}
			}
			return true;
		}

		public T GetTask<T>(string key) where T : IATaskConfigBase {
			return GetTask(key) as T;
		}

		/// <summary>
		/// Returns the first task whose key matches exactly, or null. GetTask&lt;T&gt; also returns
		/// null when the type differs.
		/// </summary>
		public IATaskConfigBase GetTask(string key) {
			foreach (var task in Tasks) {
				if (task.Key == key) {
					return task;
				}
			}
			return null;
		}

		public bool WriteDotFile(string path) {
			return WriteDotFile(path, null);
		}

		/// <summary>
		/// Only enabled tasks become nodes. An edge runs from the used task to the task using it:
		/// black when the used key is an image source, light gray otherwise. Any exception is
		/// logged and gives false.
		/// </summary>
		public bool WriteDotFile(string path, IATaskConfigBase highlightedTaskConfig) {
			try {
				var gr = new DotGraph();
				gr.MaxSize = new PointF(30, 30);
				var nodeKeys = new Dictionary<DotNode, string>();
				foreach (var i in Tasks.Indexes()) {
					var task = Tasks[i];
					if (task.AlwaysDisabled) continue;
					var n = gr.Nodes.Add();
					n.Label = String.Format("{0}. {1}\n{2}", i, task.Name, task.Key);
					if (!StringMixIn.IsNullOrWhiteSpace(task.Comment)) {
						n.Label += "\n" + task.Comment;
					}
					n.FontSize = 9;
					n.Shape = DotShape.Box;
					// Blending 0.7 toward white lightens the category colour for the node fill.
					n.FillColor = IATaskCategoryMixIn.Color(task.Category).Blend(Color.White, 0.7);
					if (task == highlightedTaskConfig) {
						n.Color = Color.DarkOrange;
						n.Style = new DotStyle(DotStyle.Filled, DotStyle.Bold);
					}
					n.Id = task.Key;
					nodeKeys.Add(n, task.Key);
				}
				foreach (var task in Tasks) {
					// A task without a node, because it is disabled, is skipped, and so are
					// references to keys that have no node.
					var n1 = gr.Nodes.Values.FirstOrDefault(x => nodeKeys[x] == task.Key);
					if (n1 == null) continue;
					foreach (var useTaskKey in task.UsedTaskKeys.RemoveOverlap()) {
						var n2 = gr.Nodes.Values.FirstOrDefault(x => nodeKeys[x] == useTaskKey);
						if (n2 == null) continue;
						var e = gr.Edges.Add(n2, n1);
						e.Color = Color.LightGray;
						if (task.UsedImageTaskKeys.Contains(nodeKeys[n2])) {
							e.Color = Color.Black;
						}
					}
				}
				gr.WriteFile(path);
				return true;
			} catch (System.Exception ex) {
				Log.Add(ex);
				return false;
			}
		}

		public string Folder {
			get {
				return Path.GetDirectoryName(FilePath);
			}
		}
	}

	/// <summary>
	/// Entries are keyed by the upper-cased path, so paths differing only in case share one entry.
	/// </summary>
	static class IAConfigCache {
		class CacheItem {
			public DateTime Date { get; set; }
			public IAConfig Config { get; set; }
		}

		private static Dictionary<string, CacheItem> Items { get; } = new Dictionary<string, CacheItem>();

		public static IAConfig GetOrRead(string filePath) {
			// A missing file throws even when an entry for it is cached.
			if (!File.Exists(filePath)) {
				throw Exceptions.FileRead(filePath);
			}
			lock (Items) {
				var item = Items.ValueOrDefault(filePath.ToUpper());
				// The cached config is reused while the file's last write time is within one
				// second of the time stored with it.
				if (item != null && (item.Date - filePath.ToFile().LastWriteTime).Abs() <= 1.Sec()) {
					return item.Config;
				}
			}
			// The read runs outside the lock, so concurrent callers may both read the same file.
			// The later store replaces the entry.
			var config = new IAConfig();
			if (!config.Read(filePath)) {
				throw Exceptions.FileRead(filePath);
			}
			Log.Add("IAConfigCache", "Read " + filePath);
			lock (Items) {
				Items[filePath.ToUpper()] = new CacheItem { Date = filePath.ToFile().LastWriteTime, Config = config };
			}
			return config;
		}
	}
}
