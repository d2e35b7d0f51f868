/*
 * Base types for analysis tasks. IATaskConfigBase holds the settings every task shares (an enabled
 * tag, a result key, a comment and a private flag), persists them to ini, reports the task keys it
 * depends on, and creates its matching task. IATaskBase.Action binds the shared result and config
 * for one run and returns early when Enabled resolves to false. Otherwise it stamps timing and
 * metadata on the task's result entry and delegates to ActionInner, and its helpers forward
 * lookups to the bound IAResult. IATaskCategoryMixIn reads a category's display name and color
 * from enum metadata.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Drawing;

namespace Ralvero.Common.IA
{
	[TypeConverter(typeof(CommentPropertyConverter))]
	public abstract class IATaskConfigBase : ConfigBase
	{
public abstract IATaskBase CreateTask();

		public IABoolTag Enabled { get; set; }
		public string Key { get; set; }
		public string Comment { get; set; }
		public bool IsPrivate { get; set; }

		protected IATaskConfigBase()
		{
Clear();
		}

		protected override string DefaultFilePath => "";

		protected override bool ReadInner(IniBase ini)
		{
// A missing Enabled entry defaults to a literal true tag, so tasks run unless disabled explicitly.
Enabled = ini.GetValue("Enabled", new IABoolTag(true));
Key = ini.GetValue("Key", "");
Comment = ini.GetValue("Comment", "");
IsPrivate = ini.GetValue("IsPrivate", false);
return true;
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			ini.SetValue("Enabled", Enabled);
			ini.SetValue("Key", Key);
			ini.SetValue("Comment", Comment);
			ini.SetValue("IsPrivate", IsPrivate);

return true;
		}

		public override void Validate()
		{

		}

		[Browsable(false)]
		public virtual List<string> UsedTaskKeys
		{
			get
			{
var keys = new List<string>();

// Key is trimmed whenever it is set, so any remaining character means a real reference to another
// task's value.
if (Enabled.Key.Any())
				{
					keys.AddRange(Enabled.TaskKeys);
				}
return keys;
			}
		}

		[Browsable(false)]
		public virtual List<string> UsedImageTaskKeys => new List<string>();

		[Browsable(false)]
		public virtual string Name => "";
		[Browsable(false)]
		public bool AlwaysDisabled => Enabled.AlwaysFalse;
		[Browsable(false)]
		public virtual IATaskCategory Category => IATaskCategory.None;
		[Browsable(false)]
		public string DefaultKey => GetType().Name.Replace("IA", "", CompareOptions.IgnoreCase).Replace("TaskConfig", "", CompareOptions.IgnoreCase);
	}

	public static class IATaskCategoryMixIn
	{
static EnumInfo<IATaskCategory> Info { get; } = new EnumInfo<IATaskCategory>();

		public static string Name(this IATaskCategory category) => Info[category].GetValue<string>("Name");
		/// <summary>
		/// The stored color text is converted with ToColor.
		/// </summary>
		public static Color Color(this IATaskCategory category) => Info[category].GetValue<string>("Color").ToColor();
	}

	public abstract class IATaskBase
	{
protected abstract void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult);

		protected IAResult IAResult { get; private set; }
		protected IAConfig IAConfig { get; private set; }

/// <summary>
/// Steps run in this order: bind the result and config, resolve Enabled, look up the entry for this
/// task's key, then stamp BeginDate, the private flag and the comment. After that ActionInner runs
/// and EndDate is set. A disabled task returns before touching its entry. If ActionInner throws,
/// EndDate stays unset.
/// </summary>
public void Action(IATaskConfigBase configBase, IAResult result, IAConfig config)
		{
try
			{
this.IAResult = result;
this.IAConfig = config;

if (!this.GetObject(configBase.Enabled)) return;
var taskResult = result[configBase.Key];
				taskResult.BeginDate = DateTime.Now;

				taskResult.IsPrivate = configBase.IsPrivate;
				// A null comment is stored as an empty string.
				taskResult.Comment = configBase.Comment ?? "";
				
ActionInner(configBase, taskResult);
				taskResult.EndDate = DateTime.Now;
			}
			finally
			{
// Both references are cleared even when ActionInner throws, so the lookup helpers work only during
// Action, or after CopyFrom.
this.IAConfig = null;
this.IAResult = null;
			}
		}

protected IplImage GetImage(string key)
		{
return this.IAResult.GetImage(key);
		}

		protected SortedList<int, IplImage> GetImages(string key)
		{
return this.IAResult.GetImages(key);
		}

		protected T GetObject<T>(IATag<T> tag)
		{
return this.IAResult.GetObject(tag);
		}

		protected T GetObject<T>(string key)
		{
return this.IAResult.GetObject<T>(key);
		}

		protected object GetObjectByExpression(string expression) => GetObjectByExpression<object>(expression);

		protected static string FormatStr(string format, params object[] args) => StringMixIn.FormatStr(format, args);

		protected T GetObjectByExpression<T>(string expression)
		{
return this.IAResult.GetObjectByExpression<T>(expression);
		}

		protected SortedList<int, T> GetObjects<T>(IATag<T> tag)
		{
return this.IAResult.GetObjects<T>(tag);
		}

		protected SortedList<int, T> GetObjects<T>(string key)
		{
return this.IAResult.GetObjects<T>(key);
		}

/// <summary>
/// Shares another task's bound result and config, so this task's lookups can run inside that task's
/// Action.
/// </summary>
protected void CopyFrom(IATaskBase src)
		{
this.IAResult = src.IAResult;
this.IAConfig = src.IAConfig;
		}
	}



}
