/*
 * Holds the outputs of a set of tasks, keyed by task name, and resolves text keys into stored
 * values. A key is either "Task.Item" with an optional " List", " Unlist", " Exist" or " No"
 * suffix, or an expression whose {...} parts are such keys. SplitKey and SplitExpression parse a
 * key into IAResultKey objects, and the recursive GetObjectOrImages resolves each one into
 * index-to-value pairs. The list overload then aligns those pairs by index, and ConvertObject
 * turns each row into the requested type, evaluating the expression when there is one.
 * Single-value lookups that don't yield exactly one index record the key in FailedKeys, and the
 * whole result can be written out as PNG images plus an ini report.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using Ralvero.Common.Data;
using OpenCvSharp;


namespace Ralvero.Common.IA
{
	public class IAResult : Dictionary<string, IATaskResult>, IDisposable
	{
		public TimeSpan Span { get; set; }
		public List<List<string>> TaskOrders { get; private set; }
		public List<string> FailedKeys { get; set; }

		public IAResult() : base()
		{
			Span = new TimeSpan();
			TaskOrders = new List<List<string>>();
			FailedKeys = new List<string>();
		}


		/// <summary>
		/// Flattens every task's images into one dictionary named "Task.Item", or just "Task" when
		/// the item key is blank. Dictionary.Add throws if two entries flatten to the same name,
		/// and a new dictionary is built on each read.
		/// </summary>
		public Dictionary<string, IplImage> Images
		{
			get
			{
				var images = new Dictionary<string, IplImage>();
                foreach (var key in Keys)
                {
                    foreach (var img in this[key].Images)
                    {
						var imgKey = key;
                        if (!img.Key.IsNullOrWhiteSpace())
							imgKey += "." + img.Key;
						images.Add(imgKey, img.Value);
                    }
                }
				return images;
			}
		}

		/// <summary>
		/// Reduces a key or expression to display strings: the task keys and the item keys, each
		/// passed through RemoveOverlap and joined with " &amp; ". For "{A.x} + {B.y}" this gives
		/// "A &amp; B" and "x &amp; y".
		/// </summary>
		public static void SplitKey(string key, out string taskKey, out string itemKey)
		{
			List<IAResultKey> keys;
			string expression;
			SplitKey(key, out keys, out expression);
			taskKey = keys.Select(x => x.TaskKey).ToList().RemoveOverlap().JoinStr(" & ");
			itemKey = keys.Select(x => x.ItemKey).ToList().RemoveOverlap().JoinStr(" & ");
		}

		// key = Task.Item
		internal static void SplitKey(string key, out List<IAResultKey> keys, out string expression)
		{
			keys = new List<IAResultKey>();
			// A key containing a {...} pair is treated as an expression. Anything else is one
			// plain key with an empty expression, which ConvertObject reads as "no calculation".
			if (key.IsMatch("{.*}"))
			{
				SplitExpression(key, out keys, out expression);
			}
			else
			{
				keys.Add(new IAResultKey(key));
				expression = "";
			}
		}

		/// <summary>
		/// Repeatedly takes the first innermost {...} group and stores its trimmed text as a key.
		/// The key's index replaces the group between temporary " &lt;&lt; " and " &gt;&gt; "
		/// markers, so the regex cannot match the replacement again; the markers become braces at
		/// the end. Example: "{A.x} * 2 + {B.y}" gives keys A.x and B.y and the expression "{0} * 2
		/// + {1}".
		/// </summary>
		internal static void SplitExpression(string srcExpression, out List<IAResultKey> keys, out string destExpression)
		{
			keys = new List<IAResultKey>();
			var re = new Regex(@"({)([^{}]*)(})");
			while(true)
			{
				var m = re.Match(srcExpression);
				if (!m.Success)
					break;
				keys.Add(new IAResultKey(m.Groups[2].Value.Trim()));
				srcExpression = srcExpression.Left(m.Index) + " << " + keys.LastIndex() + " >> " + srcExpression.Mid(m.Index + m.Length);
			}
			srcExpression = srcExpression.Replace(" << ", "{");
			srcExpression = srcExpression.Replace(" >> ", "}");
			destExpression = srcExpression;
		}

		public static string KeyToTaskKey(string key)
		{
			string itemKey;
			string taskKey;
			SplitKey(key, out taskKey, out itemKey);
			return taskKey;
		}


		/// <summary>
		/// Unlike KeyToTaskKey, this keeps the task keys as a list instead of joining them into one
		/// string.
		/// </summary>
		internal static List<string> KeyToTaskKeys(string key)
		{
			List<IAResultKey> keys;
			string _;
			SplitKey(key, out keys, out _);
			return keys.Select(x => x.TaskKey).ToList().RemoveOverlap();
		}

		internal static List<string> ExpressionToTaskKeys(string expression)
		{
			List<IAResultKey> keys;
			string _;
			SplitExpression(expression, out keys, out _);
			return keys.Select(x => x.TaskKey).ToList().RemoveOverlap();
		}


		public Dictionary<string, object> Objects
		{
			get
			{
				var objs = new Dictionary<string, object>();
				foreach (var key in Keys)
				{
					foreach (var obj in this[key].Objects)
					{
						var imgKey = key;
						if (!obj.Key.IsNullOrWhiteSpace())
							imgKey += "." + obj.Key;
						objs.Add(imgKey, obj.Value);
					}
				}
				return objs;
			}
		}


		/// <summary>
		/// Joins the task-level comment with the item's own comment, skipping blank parts. An
		/// unknown task key throws from the dictionary indexer.
		/// </summary>
		public string GetComment(string key)
		{
			var resultKey = new IAResultKey(key);
			return new List<string>()
			{
				base[resultKey.TaskKey].Comment,
				base[resultKey.TaskKey].Comments.ValueOrDefault(resultKey.ItemKey, "")
			}.RemoveNullOrWhiteSpace().JoinStr(" ");
		}


		public IplImage GetImage(string key)
		{
			return GetObjectOrImage<IplImage>(key);
		}

		public T GetObject<T>(string key)
		{
			return GetObjectOrImage<T>(key);
		}

		public T GetObject<T>(IATag<T> tag)
		{
			return GetObjectOrImage(tag);
		}

		public T GetObjectByExpression<T>(string expression)
		{
			return GetObjectOrImageByExpression<T>(expression);
		}


		public SortedList<int, IplImage> GetImages(string key)
		{
			return GetObjectOrImages<IplImage>(key);
		}

		public SortedList<int, T> GetObjects<T>(string key)
		{
			return GetObjectOrImages<T>(key);
		}

		public SortedList<int, T> GetObjects<T>(IATag<T> tag)
		{
			return GetObjectOrImages<T>(tag);
		}

		/// <summary>
		/// Every placeholder key is resolved first, then each aligned index row is converted on its
		/// own, so an expression is evaluated once per index.
		/// </summary>
		public SortedList<int, T> GetObjectOrImages<T>(string key)
		{
			List<IAResultKey> keys;
			string expression;
			SplitKey(key, out keys, out expression);
			var objs = GetObjectOrImages(keys);
			SortedList<int, T> outList = new SortedList<int, T>();
			foreach (var obj in objs)
				outList.Add(obj.Key, ConvertObject<T>(obj.Value, expression));
			return outList;
		}

		/// <summary>
		/// A tag with a blank key carries its value directly and yields it at index 0 without any
		/// lookup.
		/// </summary>
		public SortedList<int, T> GetObjectOrImages<T>(IATag<T> tag)
		{
			var objs = new SortedList<int, T>();
			if (tag.Key.IsNullOrWhiteSpace())
			{
				objs.Add(0, tag.Value);
			}
			else
			{
				objs = GetObjectOrImages<T>(tag.Key);
			}

			return objs;
		}

		T GetObjectOrImage<T>(IATag<T> tag)
		{
			if (tag.Key.IsNullOrWhiteSpace())
			{
				return tag.Value;
			}
			else
			{
				return GetObjectOrImage<T>(tag.Key);
			}
		}

		/// <summary>
		/// The aligned result must have exactly one index. None or several record the key in
		/// FailedKeys and return default(T).
		/// </summary>
		T GetObjectOrImage<T>(string key)
		{
			List<IAResultKey> keys;
			string expression;
			SplitKey(key, out keys, out expression);
			var objs = GetObjectOrImages(keys);
			if (objs.Count != 1)
			{
				AddFailedKey(key);
				return default(T);
			}
			return ConvertObject<T>(objs.First().Value, expression);
		}

		/// <summary>
		/// Additions are serialised under a lock on the list itself, so concurrent lookups can
		/// record failures.
		/// </summary>
		void AddFailedKey(string key)
		{
			lock (FailedKeys)
			{
				FailedKeys.Add(key);
			}
		}

		/// <summary>
		/// Unlike the key lookup, zero matches is accepted and passes an empty value list to
		/// ConvertObject. Only two or more indexes count as a failure.
		/// </summary>
		T GetObjectOrImageByExpression<T>(string expression)
		{
			List<IAResultKey> keys;
			string srcExpression;
			SplitExpression(expression, out keys, out srcExpression);
			var objs = GetObjectOrImages(keys);
			if (objs.Count >= 2)
			{
				AddFailedKey(expression);
				return default(T);
			}
			return ConvertObject<T>(objs.Values.FirstOrDefault(new List<object>()), srcExpression);
		}


		/// <summary>
		/// Aligns several resolved keys by index, taking the index set from the key with the most
		/// entries (the first one on a tie). Per index, each key contributes 0 if it resolved to
		/// nothing, its single value if it has exactly one (repeated at every index), or otherwise
		/// its value at that index, else 0. Example: A.x# giving {0:a,1:b} and B.c giving {0:c}
		/// yields {0:[a,c], 1:[b,c]}.
		/// </summary>
		SortedList<int, List<object>> GetObjectOrImages(List<IAResultKey> keys)
		{
			var objArrayList = new List<SortedList<int, object>>();
			foreach (var key in keys)
				objArrayList.Add(GetObjectOrImages(key));
			var objIndexs = new List<int>();
			foreach (var objs in objArrayList)
			{
				if (objs.Count > objIndexs.Count)
					objIndexs = objs.Keys.ToList();
			}

			var outObjs = new SortedList<int, List<object>>();
			foreach (var index in objIndexs)
			{
				var values = new List<object>();
				foreach (var objs in objArrayList)
					ObjectMixIn.Switch(objs.Count).
						Case(0, () => values.Add(0)).
						Case(1, () => values.Add(objs.First().Value)).
						Default(() => values.Add(objs.ValueOrDefault(index, 0)));
				outObjs.Add(index, values);
			}
			return outObjs;
		}

		/// <summary>
		/// Resolves one key to index-to-value pairs. A suffix flag is cleared and the key resolved
		/// again without it. List packs all values into one list at index 0, and Unlist spreads the
		/// first value's entries out (dictionary keys as indexes, otherwise 0, 1, 2 and so on).
		/// Exist yields whether anything matched, and No maps each index to itself. The key is
		/// changed in place, and SplitKey builds fresh keys for every lookup.
		/// </summary>
		SortedList<int, object> GetObjectOrImages(IAResultKey key)
		{
			var objs = new SortedList<int, object>();
			if (key.ResultIsList)
			{
				key.ResultIsList = false;
				objs.Add(0, GetObjectOrImages(key).Values.ToList());
			}
			else if (key.ResultIsUnlist)
			{
				key.ResultIsUnlist = false;
				var subObjs = GetObjectOrImages(key);
				if (subObjs.Any())
				{
					var obj = subObjs.First().Value;
					if (obj != null)
					{
						if (obj is IDictionary)
						{
							IDictionary listObj = (IDictionary)obj;
							// Dictionary keys are cast to int here, so only int-keyed dictionaries
							// can be spread.
							foreach (int index in listObj.Keys)
							{
								objs.Add(index, listObj[index]);
							}
						}
						else
						{
							foreach (var listObj in obj as IEnumerable)
							{
								objs.Add(objs.Count, listObj);
							}
						}
					}
				}
			}
			else if (key.ResultIsExist)
			{
				key.ResultIsExist = false;
				objs.Add(0, GetObjectOrImages(key).Any());
			}
			else if (key.ResultIsNo)
			{
				key.ResultIsNo = false;
				foreach (int index in GetObjectOrImages(key).Keys)
				{
					objs.Add(index, index);
				}
			}
			else
			{
				// ErrorCheck
				if (key.ItemKey.Count(x => x == '#') >= 2) return objs;
				if (key.TaskKey.Contains("#")) return objs;
				if (!ContainsKey(key.TaskKey)) return objs;
				// '#' stands for a signed integer. Regex.Escape turns '#' into "\#", which is then
				// swapped for a capture group, so "Rect#" becomes ^Rect([-+]?[0-9]+)$ and matches
				// "Rect3" at index 3 or "Rect-1" at index -1.
				if (key.ItemKey.Contains("#"))
				{
					// ItemKey Match Parameter
					key.ItemKey = Regex.Escape(key.ItemKey);
					key.ItemKey = key.ItemKey.Replace(@"\#", @"([-+]?[0-9]+)");
					key.ItemKey = "^" + key.ItemKey + "$";
					var itemReg = new Regex(key.ItemKey);
					// Objects and images are searched together. On a shared name the object wins,
					// because an image is only added when its name isn't already present.
					var itemTable = new Dictionary<string, object>(this[key.TaskKey].Objects);
					this[key.TaskKey].Images.ForEach((imgKey, img) =>
						{
							if (itemTable.ContainsKey(imgKey))
								return;
							itemTable.Add(imgKey, img);
						}
					);
					foreach (var item in itemTable)
					{
						var itemMatch = itemReg.Match(item.Key);
						if (!itemMatch.Success) continue;
						int index = 0;
						if (itemMatch.Groups.Count >= 2)
							index = itemMatch.Groups[1].Value.ToInt();
						// Two item names that map to the same index make the lookup throw instead
						// of picking one.
						if (objs.ContainsKey(index))
						{
							throw new Exception(ResStr(1).FormatStr(index, key.ItemKey, item.Key, itemMatch.Groups.Count));
						}
						objs.Add(index, item.Value);
					}
				}
				else
				{
					// Without '#', the exact name is looked up in objects first, then in images,
					// at index 0. An empty item key finds the entry stored under the task name
					// alone.
					if (this[key.TaskKey].Objects.ContainsKey(key.ItemKey))
					{
						objs.Add(0, this[key.TaskKey].Objects[key.ItemKey]);
					}
					else if (this[key.TaskKey].Images.ContainsKey(key.ItemKey))
					{
						objs.Add(0, this[key.TaskKey].Images[key.ItemKey]);
					}
				}
			}

			return objs;
		}

		static string ResStr(int no)
		{
			#pragma warning disable 0618
			return Program.ResStr.Get("IAResult", no);
			#pragma warning restore 0618
		}

		/// <summary>
		/// With an expression, the aligned values are passed to Calc as its arguments, and Color
		/// results are computed as a string and then parsed. Without one, only the first value is
		/// used, converted by the first matching rule: string to a non-string type via StrToT;
		/// double to Color through its integer text; any other non-Color to Color via its text;
		/// null to default; non-enum to enum via text; IConvertible via Convert.ChangeType;
		/// otherwise a plain cast. A double requested as Color is therefore caught before the
		/// IConvertible rule.
		/// </summary>
		T ConvertObject<T>(List<object> objs, string expression)
		{
			if (expression.Any())
			{
				if (typeof(T) == typeof(Color))
					return Ralvero.Common.Data.IniBase.StrToT<T>(expression.Calc<string>(objs.ToArray()));
				else
					return expression.Calc<T>(objs.ToArray());
			}
			else
			{
				object obj = objs.First();
				if (obj is string && typeof(T) != typeof(string))
					return Ralvero.Common.Data.IniBase.StrToT<T>((obj as string));
				else
					if ((obj is double) && (typeof(T) == typeof(Color)))
						return Ralvero.Common.Data.IniBase.StrToT<T>(((double)obj).ToInt().ToString());
					else
						if ((!(obj is Color)) && (typeof(T) == typeof(Color)))
							return Ralvero.Common.Data.IniBase.StrToT<T>(Ralvero.Common.Data.IniBase.TToStr(obj));
						else
							if (obj == null)
								return default(T);
							else if ((!(obj.GetType().IsEnum)) && (typeof(T).IsEnum))
								return Ralvero.Common.Data.IniBase.StrToT<T>(Ralvero.Common.Data.IniBase.TToStr(obj));
				else if (obj is IConvertible)
					return (T)Convert.ChangeType(obj, typeof(T));
				else
					return (T)obj;
			}
		}

		/// <summary>
		/// Disposes each non-null task result, then empties the dictionary so the disposed results
		/// can't be reached through it.
		/// </summary>
		public void Dispose()
		{
			foreach (var result in Values)
				if (result != null)
					result.Dispose();
			Clear();
		}


		/// <summary>
		/// Joins each group with separator2 and the groups with separator1, so [[A,B],[C]] gives
		/// "A,B &gt; C" with the defaults.
		/// </summary>
		public string GetTaskOrdersStr(string separator1 = " > ", string separator2 = ",")
		{
			return TaskOrders.Select(x => x.JoinStr(separator2)).ToList().JoinStr(separator1);
		}


		/// <summary>
		/// Writes the images first and then Result.ini in the same directory, returning false at
		/// the first step that fails.
		/// </summary>
		public bool WriteAllFiles(DirectoryInfo dir)
		{
			if (!WriteImageFiles(dir.FullName))
				return false;
			if (!WriteIniFile(dir.GetFile("Result.ini").FullName))
				return false;
			return true;
		}

		/// <summary>
		/// A failing image is logged and skipped without changing the result. False comes only from
		/// errors outside the loop, such as creating the directory. Each file is named after its
		/// flattened key, e.g. "Task.Item.png".
		/// </summary>
		public bool WriteImageFiles(string dir)
		{
			try
			{
				Directory.CreateDirectory(dir);
				foreach (var img in Images)
				{
					try
					{
						if (img.Value == null) continue;
						IAFileWriteTask.Action(img.Value, dir + "\\" + img.Key + ".png");
					}
					catch (Exception e)
					{
						Log.Add(e.Message, false);
					}
				}
				return true;
			}
			catch (Exception e)
			{
				Log.Add(e.Message, false);
				return false;
			}
		}

		/// <summary>
		/// Deletes any existing file before the ini is opened on that path. Errors are logged and
		/// reported as false.
		/// </summary>
		public bool WriteIniFile(string path)
		{
			try
			{
				Directory.CreateDirectory(Path.GetDirectoryName(path));
				if (File.Exists(path)) File.Delete(path);
				using (var ini = new IniOnMemory(path))
				{
					return WriteIniFile(ini);
				}
			}
			catch (Exception e)
			{
				Log.Add(e.Message, false);
				return false;
			}
		}

		/// <summary>
		/// Fills the Image, Object, Time, DisposeTime, TaskOrder and FailedKeys sections in turn.
		/// Each IAResult stored as an object is then written by recursion into a child section
		/// named after its flattened key. Returns true whenever it completes; exceptions go to the
		/// caller.
		/// </summary>
		public bool WriteIniFile(IniBase ini)
		{
			ini.Section = "Image";
			foreach (var img in Images)
			{
				var str = "";
				// Null or disposed images get an empty value, so their size is never read after
				// disposal.
				if (img.Value != null && !img.Value.IsDisposed)
					str = "{0}x{1} Depth{2} Ch{3}".FormatStr(img.Value.Width, img.Value.Height, img.Value.Depth, img.Value.NChannels);
				ini.SetValue(img.Key, str);
			}
			
			ini.Section = "Object";
			foreach (var obj in Objects)
			{
				// Nested results are skipped here and written as child sections at the end.
				if (!(obj.Value is IAResult))
				{
					var str = "";
					if (obj.Value != null)
						str = obj.Value.ToString();
					ini.SetValue(obj.Key, str);
				}
			}
			
			ini.Section = "Time";
			ini.SetValue("All", "{0:0.000}sec".FormatStr(Span.TotalSeconds));
			foreach (var elem in this)
				ini.SetValue(elem.Key, "{0}-{1} {2:0.000}sec".FormatStr(elem.Value.BeginDate.ToHHMMSSFFF(false), elem.Value.EndDate.ToHHMMSSFFF(false), elem.Value.Span.TotalSeconds));
			
			ini.Section = "DisposeTime";
			foreach (var elem in this)
				ini.SetValue(elem.Key, elem.Value.DisposeDate.ToHHMMSSFFF(false));
			
			ini.Section = "TaskOrder";
			// Each group is keyed by its position in TaskOrders and written as a comma-joined
			// list.
			foreach (int index in TaskOrders.Indexes())
				ini.SetValue(index.ToString(), TaskOrders[index].JoinStr(","));
			
			ini.Section = "FailedKeys";
			ini.SetValue("Count", FailedKeys.Count);
			foreach (int i in FailedKeys.Indexes())
				ini.SetValue(i.ToString(), FailedKeys[i]);

			foreach (var obj in Objects)
			{
				var subResult = obj.Value as IAResult;
				if (subResult != null)
				{
					ini.Section = obj.Key;
					ini.DoChild("", ()=>
						{
							subResult.WriteIniFile(ini);
						}
					);
				}
			}
			return true;
		}

		/// <summary>
		/// Gives the task's position in the dictionary's enumeration order, or -1 when it is
		/// absent. Any item part of the key is ignored.
		/// </summary>
		public int GetTaskIndex(string key)
		{
			var resultKey = new IAResultKey(key);
			return this.ToList().FindIndex(x => x.Key == resultKey.TaskKey);
		}
	}


	/// <summary>
	/// Parsed form of one key: a task name, an item name, and at most one result-suffix flag, since
	/// the four endings exclude each other.
	/// </summary>
	class IAResultKey
	{
		public string TaskKey { get; set; }
		public string ItemKey { get; set; }
		public bool ResultIsList { get; set; }
		public bool ResultIsUnlist { get; set; }
		public bool ResultIsExist { get; set; }
		public bool ResultIsNo { get; set; }


		/// <summary>
		/// A dot separates task and item, with further dots staying in the item. Without a dot the
		/// first space does, and the item keeps a leading space so a suffix can still be detected:
		/// "A Exist" gives task "A" and item " Exist", then the Exist flag with an empty item. Only
		/// the final suffix is cut off, by its length including the space, so "B.x List" leaves
		/// item "x".
		/// </summary>
		public IAResultKey(string key)
		{
			string[] pair;
			if (key.Contains('.'))
			{
				pair = key.Split('.');
				TaskKey = pair[0];
				ItemKey = pair.Skip(1).JoinStr(".");
			}
			else
			{
				pair = key.Split(' ');
				TaskKey = pair[0];
				ItemKey = pair.Skip(1).JoinStr(" ");
				if (pair.Length >= 2)
					ItemKey = " " + ItemKey;
			}

			ResultIsList = ItemKey.EndsWith(" List");
			ResultIsUnlist = ItemKey.EndsWith(" Unlist");
			ResultIsExist = ItemKey.EndsWith(" Exist");
			ResultIsNo = ItemKey.EndsWith(" No");

			if (ResultIsList)
				ItemKey = ItemKey.Left(ItemKey.Length - 5);
			if (ResultIsUnlist)
				ItemKey = ItemKey.Left(ItemKey.Length - 7);
			if (ResultIsExist)
				ItemKey = ItemKey.Left(ItemKey.Length - 6);
			if (ResultIsNo)
				ItemKey = ItemKey.Left(ItemKey.Length - 3);
		}


		/// <summary>
		/// Tells whether the key can resolve to several indexes. List and Exist collapse to one
		/// value and Unlist spreads one out; No isn't checked, so it and plain keys fall through to
		/// the '#' test.
		/// </summary>
		public bool IsMultiValue
		{
			get
			{
				if (ResultIsList)
					return false;

				if (ResultIsUnlist)
					return true;

				if (ResultIsExist)
					return false;

				return ItemKey.Contains("#");
			}
		}
	}
}
