/*
 * Builds a numbered set of values from one expression template. For each index in a range, the
 * text {Index} is replaced by that index in parentheses, and the expression is evaluated. Each
 * value is published as an object named Item followed by the index. The config class persists the
 * range and the template and reports the task keys they reference.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.IA {
	[global::System.ComponentModel.TypeConverterAttribute(typeof(global::Ralvero.Common.UI.CommentPropertyConverter))]
	public class IAArrayCreateTaskConfig : IATaskConfigBase {
		public IAIntTag		FirstIndex					{ get; set; }
		public IAIntTag		Count						{ get; set; }
		public string		ValueExpression				{ get; set; }

		/// <summary>
		/// Built anew on each access, so reading and writing walk the same three properties with
		/// the same defaults.
		/// </summary>
		IniFlow<IAArrayCreateTaskConfig> Flow { get {
			var flow = new IniFlow<IAArrayCreateTaskConfig>(this);
			flow.Add(x => x.FirstIndex, (IAIntTag)0);
			flow.Add(x => x.Count, (IAIntTag)10);
			flow.Add(x => x.ValueExpression, "{Index} * 10");
			return flow;
		}}

		protected override bool ReadInner(IniBase ini){
			if (!base.ReadInner(ini)) return false;
			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all) {
			if (!base.WriteInner(ini, all)) return false;
			return Flow.Write(ini, all);
		}

		public override void Validate() {
		}

		public override IATaskBase CreateTask() {
			return new IAArrayCreateTask();
		}

		public override List<string> UsedTaskKeys { get {
			var keys = base.UsedTaskKeys;
			keys.AddRange(UsedImageTaskKeys);
			if (FirstIndex.Key.Any()) keys.AddRange(FirstIndex.TaskKeys);
			if (Count.Key.Any()) keys.AddRange(Count.TaskKeys);
			// Index 0 is substituted only to turn the template into a parseable expression for key
			// extraction; the referenced keys do not depend on the index.
			keys.AddRange(IAResult.ExpressionToTaskKeys(GetValueExpression(0)));
			return keys;
		}}

		internal string GetValueExpression(int index) {
			// Parentheses keep the index a single operand, e.g. "{Index} * 10" at index 3 becomes
			// "(3) * 10".
			return ValueExpression.Replace("{Index}", "(" + index.ToString() + ")");
		}

		[global::System.ComponentModel.Browsable(false)]
		public override string Name { get { return ResStr(1); }}
		static string ResStr(int no) { return Program.ResStr.Get("IAArrayCreateTask", no); }
		public override IATaskCategory Category { get { return IATaskCategory.ValueCalc; }}
	}

	public class IAArrayCreateTask : IATaskBase {
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult){
			var config = configBase as IAArrayCreateTaskConfig;

			var firstIndex = GetObject(config.FirstIndex);
			var count = GetObject(config.Count);

			var items = new SortedList<int, object>();
			// Covers firstIndex up to firstIndex + count - 1, so FirstIndex 2 and Count 3 give
			// Item2, Item3 and Item4; a Count of zero or less gives no items.
			for (int i = firstIndex; i < firstIndex + count; i++) {
				items.Add(i, GetObjectByExpression(config.GetValueExpression(i)));
			}
			
			items.ForEach((i, item) => taskResult.Objects.Add("Item" + i.ToString(), item));
		}
	}

}
