/*
 * Runs other saved task sequences as a single task and copies their outputs back into this task's
 * result. The config has 30 input slots that are stored under "Input0" through "Input29" subkeys,
 * plus a config file path, visibility and parallelism settings. In single mode one sequence runs
 * with the collected inputs. In multi mode the path and inputs resolve to indexed sets, missing
 * indexes are filled from each set's first entry, and one sequence runs per index in parallel,
 * with keys prefixed by the index. Each run's full IAResult is also stored, and optionally
 * flattened into this result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Drawing.Design;
using OpenCvSharp;
using OpenCvSharp.Extensions;
using System.IO;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
namespace Ralvero.Common.IA {
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IASeqExecuteTaskConfig : IATaskConfigBase {
		/// <summary>
		/// Always 30 items after ReadInner. The Input0 through Input29 properties index directly
		/// into this list.
		/// </summary>
		internal List<ResultCreateItem> Inputs { get; set; }
		public IAStringTag ConfigFilePath { get; set; }
		public Boolean SeqResultIsPublic { get; set; }
		public Boolean IsMultiExecution { get; set; }
		public Int32 ParallelCount { get; set; }
		public ResultCreateItem Input0 { get { return Inputs[0]; } }
		public ResultCreateItem Input1 { get { return Inputs[1]; } }
		public ResultCreateItem Input2 { get { return Inputs[2]; } }
		public ResultCreateItem Input3 { get { return Inputs[3]; } }
		public ResultCreateItem Input4 { get { return Inputs[4]; } }
		public ResultCreateItem Input5 { get { return Inputs[5]; } }
		public ResultCreateItem Input6 { get { return Inputs[6]; } }
		public ResultCreateItem Input7 { get { return Inputs[7]; } }
		public ResultCreateItem Input8 { get { return Inputs[8]; } }
		public ResultCreateItem Input9 { get { return Inputs[9]; } }
		public ResultCreateItem Input10 { get { return Inputs[10]; } }
		public ResultCreateItem Input11 { get { return Inputs[11]; } }
		public ResultCreateItem Input12 { get { return Inputs[12]; } }
		public ResultCreateItem Input13 { get { return Inputs[13]; } }
		public ResultCreateItem Input14 { get { return Inputs[14]; } }
		public ResultCreateItem Input15 { get { return Inputs[15]; } }
		public ResultCreateItem Input16 { get { return Inputs[16]; } }
		public ResultCreateItem Input17 { get { return Inputs[17]; } }
		public ResultCreateItem Input18 { get { return Inputs[18]; } }
		public ResultCreateItem Input19 { get { return Inputs[19]; } }
		public ResultCreateItem Input20 { get { return Inputs[20]; } }
		public ResultCreateItem Input21 { get { return Inputs[21]; } }
		public ResultCreateItem Input22 { get { return Inputs[22]; } }
		public ResultCreateItem Input23 { get { return Inputs[23]; } }
		public ResultCreateItem Input24 { get { return Inputs[24]; } }
		public ResultCreateItem Input25 { get { return Inputs[25]; } }
		public ResultCreateItem Input26 { get { return Inputs[26]; } }
		public ResultCreateItem Input27 { get { return Inputs[27]; } }
		public ResultCreateItem Input28 { get { return Inputs[28]; } }
		public ResultCreateItem Input29 { get { return Inputs[29]; } }
		/// <summary>
		/// For each slot, an action switches the ini SubKey to "Input"+i before that slot's
		/// settings are read or written. The four plain settings follow with their defaults; the
		/// parallel count defaults to 8.
		/// </summary>
		IniFlow<IASeqExecuteTaskConfig> CreateFlow() {
			var flow=new IniFlow<IASeqExecuteTaskConfig>(this);
			foreach(var i in IntMixIn.Times(Inputs.Count())) {
				flow.AddAction(() => {
					flow.Ini.SubKey="Input"+i;
				});
				flow.AddConfig(Inputs[i]);
			}
			flow.Add(x => x.ConfigFilePath, new IAStringTag(""));
			flow.Add(x => x.SeqResultIsPublic, false);
			flow.Add(x => x.IsMultiExecution, false);
			flow.Add(x => x.ParallelCount, 8);
			return flow;
		}
		protected override bool ReadInner(IniBase ini) {
			// Fresh slots are built before reading so that the flow has items to fill.
			Inputs=new List<ResultCreateItem>();
			for(Int32 i=0;i<30; i++)
				Inputs.Add(new ResultCreateItem());
			if(!base.ReadInner(ini))
				return false;
			return CreateFlow().Read(ini);
		}
		protected override bool WriteInner(IniBase ini, bool all) {
			if(!base.WriteInner(ini, all))
				return false;
			// Relies on Inputs having been built by an earlier ReadInner.
			return CreateFlow().Write(ini, all);
		}
		public override void Validate() {
			//何も制限しない。
		}
		public override IATaskBase CreateTask() {
			return new IASeqExecuteTask();
		}

		public override List<string> UsedTaskKeys {
			get {
				// Adds the keys of every input slot, plus the path tag's task keys when its Key is
				// non-empty.
				var r = base.UsedTaskKeys;
				foreach(var i in Inputs)
					r.AddRange(i.UsedTaskKeys);
				if(ConfigFilePath.Key.Any())
					r.AddRange(ConfigFilePath.TaskKeys);
				return r;
			}
		}
		public override List<string> UsedImageTaskKeys {
			get {
				var r = base.UsedImageTaskKeys;
				// Only image-type inputs count as image dependencies.
				foreach(var i in Inputs)
					if(i.Type == ResultCreateItemType.Image)
						r.AddRange(i.UsedTaskKeys);
				return r;
			}
		}
		[Browsable(false)]
		public override String Name { get { return ResStr(1); } }
		private static String ResStr(Int32 no) { return Program.ResStr.Get("IASeqExecuteTask", no); }

		public override IATaskCategory Category { get { return IATaskCategory.Result; } }
	}
	public class IASeqExecuteTask : IATaskBase {
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult) {
			var config = configBase as IASeqExecuteTaskConfig;
			if(config.IsMultiExecution) {
				ActionMulti(config, taskResult);
				return;
			}
			String path = GetObject(config.ConfigFilePath);
			// Relative paths resolve against IAConfig.Folder. Configs come from a cache keyed by
			// the resolved path.
			if(Path.IsPathRooted(path).Not())
				path = Path.Combine(IAConfig.Folder, path);
			var config2 = IAConfigCache.GetOrRead(path);

			//入力の準備をする。
			var inputResult = new IATaskResult();
			foreach(var i in config.Inputs) {
				i.AddIntoTaskResult(IAResult, IAConfig, inputResult);
			}
			// An empty prefix means output keys are copied unchanged.
			ExecuteSeq(config, inputResult, config2, taskResult, "");
		}
		private void ActionMulti(IASeqExecuteTaskConfig config, IATaskResult taskResult) {
			//すべての要素に渡すことのできる入力結果
			var configFilePaths = GetObjects(config.ConfigFilePath);
			var inputResultsList = new List<SortedList<int, Object>>();
			foreach(var i in config.Inputs) {
				inputResultsList.Add(i.GetObjects(this.IAResult, this.IAConfig, false));
			}

			//一つでも欠けているインデックスものがあれば
			List<int> indexes = configFilePaths.Keys.ToList();
			foreach(var inputResults in inputResultsList) {
				indexes.AddRange(inputResults.Keys);
			}
			//複数の条件で重なっている条件があれば、それを削除する。
			indexes = indexes.RemoveOverlap();
			// Example: paths {0,1}, input A {0,1,2}, input B empty. The indexes are 0, 1 and 2;
			// path[2] copies path[0], and B is skipped at every index.
			foreach(var i in indexes) {
				//欠けていたら先頭のを複製しておく。
				if(configFilePaths.ContainsKey(i).Not()) {
					configFilePaths.Add(i, configFilePaths.First().Value);
				}
				foreach(var inputResults in inputResultsList) {
					//空ならば
					if(inputResults.IsNullOrEmpty()) continue;
					//先頭を使う。
					if(inputResults.ContainsKey(i).Not()) {
						inputResults.Add(i, inputResults.First().Value);
					}
				}
			}
			//configFilePathを読む。
			var configs = configFilePaths.Values.Distinct().ToDistinctDictionary(x => x, (x) => {
				if(Path.IsPathRooted(x).Not())
					x = Path.Combine(IAConfig.Folder, x);
				return IAConfigCache.GetOrRead(x);
			});
			//シーケンス
			indexes.AsParallel().WithDegreeOfParallelism(config.ParallelCount).ForAll(loopIndex => {
				//入力の準備をする。
				var inputResult = new IATaskResult();
				foreach(var i in config.Inputs.Indexes()) {
					var item = config.Inputs[i];
					var inputResults = inputResultsList[i];
					if(!inputResults.IsNullOrEmpty())//空でなければ追加
						item.AddIntoTaskResult(inputResults[loopIndex], inputResult);
				}
				String configFilePath = configFilePaths[loopIndex];
				var config2 = configs[configFilePath];

				// A prefix such as "2." keeps outputs from different indexes apart.
				ExecuteSeq(config, inputResult, config2, taskResult, loopIndex+".");
			});
		}
		private void ExecuteSeq(IASeqExecuteTaskConfig config, IATaskResult inputTaskResult, IAConfig config2, IATaskResult taskResult, String prefix) {
			//入力結果
			var seq = new IASeq();
			try {
				// The prepared inputs take the place of the loaded config's Input task, which is
				// disabled just below.
				seq.Result.Add("Input", inputTaskResult);
				//先ほどのファイル
				seq.Config=config2;
				foreach(var c in seq.Config.Tasks)
					if(c.Key=="Input")
						c.Enabled=false;
				String msg;
				if(!seq.Config.Check(out msg, seq.Result))
					throw new Exception(msg);
				//実行
				seq.Action();
				// Only a sequence with an "Output" result contributes images and objects directly.
				if(seq.Result.ContainsKey("Output")) {
					var output = seq.Result["Output"];
					// The lock is needed because parallel ActionMulti iterations share taskResult.
					lock(taskResult) {
						foreach(var i in output.Images) {
							taskResult.Images.Add(prefix+i.Key, i.Value);
						}
						foreach(var i in output.Objects) {
							taskResult.Objects.Add(prefix+i.Key, i.Value);
						}
					}
				}
				// Failures inside the sequence are merged into the outer run's failed keys.
				lock(IAResult.FailedKeys) {
					IAResult.FailedKeys.AddRange(seq.Result.FailedKeys);
				}
			} finally {
				lock(taskResult) {
					// Runs in finally, so the sequence result is stored even when the sequence
					// throws.
					taskResult.Objects.Add(prefix+"SeqResult", seq.Result);
					if(config.SeqResultIsPublic) {
						foreach(var a in seq.Result.Keys) {
							var taskResult2 = seq.Result[a];
							foreach(var i in taskResult2.Images) {
								// A public result appears as prefix + "SeqResult." + task key +
								// "." + item key, for example "1.SeqResult.Output.img".
								taskResult.Images.Add(prefix+"SeqResult."+a+"."+i.Key, i.Value);
							}
							foreach(var i in taskResult2.Objects) {
								taskResult.Objects.Add(prefix+"SeqResult."+a+"."+i.Key, i.Value);
							}
						}
					}
				}
			}
		}
	}
}
