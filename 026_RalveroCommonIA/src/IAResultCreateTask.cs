/*
 * Builds named result entries for an image-analysis task from up to fifty configurable items, and
 * can emit matching C# source text for them. IAResultCreateTaskConfig reads and writes its items
 * from an INI file, reports which other tasks they depend on, and creates an IAResultCreateTask.
 * When that task runs, it passes each item to ResultCreateItem.AddIntoTaskResult. Each item takes
 * its values either from literal text or from another task's result. It then stores them in the
 * task result under its Key, adding an index suffix when there are several values.
 * ResultCreateItemConverter turns an item into "Key=Value" text and back.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Ralvero.Common.IA
{
    /// <summary>
    /// Configuration holding a fixed set of fifty result items; Items is null until ReadInner has
    /// run, so the Item0 to Item49 accessors fail before the first read.
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAResultCreateTaskConfig : IATaskConfigBase, ICodeConvertable
    {
        // Item
        internal List<ResultCreateItem> Items { get; set; }

        /// <summary>
        /// Fixed-index accessors over Items; each one relies on ReadInner having created all fifty
        /// entries.
        /// </summary>
        public ResultCreateItem Item0 { get { return Items[0]; } }

        public ResultCreateItem Item1 { get { return Items[1]; } }

        public ResultCreateItem Item2 { get { return Items[2]; } }

        public ResultCreateItem Item3 { get { return Items[3]; } }

        public ResultCreateItem Item4 { get { return Items[4]; } }

        public ResultCreateItem Item5 { get { return Items[5]; } }

        public ResultCreateItem Item6 { get { return Items[6]; } }

        public ResultCreateItem Item7 { get { return Items[7]; } }

        public ResultCreateItem Item8 { get { return Items[8]; } }

        public ResultCreateItem Item9 { get { return Items[9]; } }

        public ResultCreateItem Item10 { get { return Items[10]; } }

        public ResultCreateItem Item11 { get { return Items[11]; } }

        public ResultCreateItem Item12 { get { return Items[12]; } }

        public ResultCreateItem Item13 { get { return Items[13]; } }

        public ResultCreateItem Item14 { get { return Items[14]; } }

        public ResultCreateItem Item15 { get { return Items[15]; } }

        public ResultCreateItem Item16 { get { return Items[16]; } }

        public ResultCreateItem Item17 { get { return Items[17]; } }

        public ResultCreateItem Item18 { get { return Items[18]; } }

        public ResultCreateItem Item19 { get { return Items[19]; } }

        public ResultCreateItem Item20 { get { return Items[20]; } }

        public ResultCreateItem Item21 { get { return Items[21]; } }

        public ResultCreateItem Item22 { get { return Items[22]; } }

        public ResultCreateItem Item23 { get { return Items[23]; } }

        public ResultCreateItem Item24 { get { return Items[24]; } }

        public ResultCreateItem Item25 { get { return Items[25]; } }

        public ResultCreateItem Item26 { get { return Items[26]; } }

        public ResultCreateItem Item27 { get { return Items[27]; } }

        public ResultCreateItem Item28 { get { return Items[28]; } }

        public ResultCreateItem Item29 { get { return Items[29]; } }

        public ResultCreateItem Item30 { get { return Items[30]; } }

        public ResultCreateItem Item31 { get { return Items[31]; } }

        public ResultCreateItem Item32 { get { return Items[32]; } }

        public ResultCreateItem Item33 { get { return Items[33]; } }

        public ResultCreateItem Item34 { get { return Items[34]; } }

        public ResultCreateItem Item35 { get { return Items[35]; } }

        public ResultCreateItem Item36 { get { return Items[36]; } }

        public ResultCreateItem Item37 { get { return Items[37]; } }

        public ResultCreateItem Item38 { get { return Items[38]; } }

        public ResultCreateItem Item39 { get { return Items[39]; } }

        public ResultCreateItem Item40 { get { return Items[40]; } }

        public ResultCreateItem Item41 { get { return Items[41]; } }

        public ResultCreateItem Item42 { get { return Items[42]; } }

        public ResultCreateItem Item43 { get { return Items[43]; } }

        public ResultCreateItem Item44 { get { return Items[44]; } }

        public ResultCreateItem Item45 { get { return Items[45]; } }

        public ResultCreateItem Item46 { get { return Items[46]; } }

        public ResultCreateItem Item47 { get { return Items[47]; } }

        public ResultCreateItem Item48 { get { return Items[48]; } }

        public ResultCreateItem Item49 { get { return Items[49]; } }

        protected override bool ReadInner(IniBase ini)
        {
            // The fifty empty items are created before anything is read, so every ItemN accessor
            // has an entry even if the INI section holds fewer items.
            Items = new List<ResultCreateItem>();
            for (int no = 1; no <= 50; no++)
            {
                Items.Add(new ResultCreateItem());
            }
            // Base settings, including this task's own Key, are read before the items; a failure
            // stops reading and leaves the remaining items at their defaults.
            if (!base.ReadInner(ini)) return false;
            for (int no = 0; no < Items.Count; no++)
            {
                // Each item reads from its own subsection, "Item0" to "Item49", matching the index
                // in Items.
                ini.SubKey = StringMixIn.FormatStr("Item{0}", no);
                if (!Items[no].Read(ini)) return false;
            }
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;
            for (int no = 0; no < Items.Count; no++)
            {
                // Uses the same "ItemN" subsection names as ReadInner, so a write followed by a
                // read restores items at the same indices.
                ini.SubKey = StringMixIn.FormatStr("Item{0}", no);
                if (!Items[no].Write(ini, all)) return false;
            }
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAResultCreateTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                // Combines the base keys with every task key referenced by any item; disabled
                // items and items holding literal values contribute nothing.
                var lst = base.UsedTaskKeys;
                foreach (var item in Items)
                {
                    lst.AddRange(item.UsedTaskKeys);
                }
                // Removes references to this task's own Key, so the task is not listed as
                // depending on itself.
                lst.RemoveAll(x => x == Key);
                return lst;
            }
        }

        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var lst = base.UsedImageTaskKeys;
                foreach (var item in Items)
                {
                    // Only Image items count here, so a task referenced by an Int or String item
                    // appears in UsedTaskKeys but not in this list.
                    if (item.Type != ResultCreateItemType.Image) continue;
                    lst.AddRange(item.UsedTaskKeys);
                }
                lst.RemoveAll(x => x == Key);
                return lst;
            }
        }

        [System.ComponentModel.Browsable(false)]
        public override string Name
        {
            get { return ResStr(1); }
        }

        /// <summary>
        /// Returns generated C# text in two blocks, each followed by an empty line. The first block
        /// adds each item to a taskResult. The second reads each item back from a result using
        /// "TaskKey.ItemKey". For example, an Int item with Key "Count", literal value "5", in task
        /// "T1" gives "taskResult.Objects.Add("Count", 5);" and "int count =
        /// result.GetObject&lt;int&gt;("T1.Count");".
        /// </summary>
        public List<string> ToCode()
        {
            var createLst = new List<string>();
            var useLst = new List<string>();

            createLst.Add(ResStr(2));

            useLst.Add(ResStr(3));

            foreach (var item in Items)
            {
                // Only items whose Enabled tag is always false are skipped; items enabled through
                // a reference to another result are still emitted.
                if (item.Enabled.AlwaysFalse) continue;

                // Variable name for the generated code: the key with its first character
                // lower-cased, so "Mask" becomes "mask".
                var imgNam = item.Key.ToLower().Left(1) + item.Key.Mid(1);
                switch (item.Type)
                {
                    case ResultCreateItemType.Image:
                        createLst.Add(StringMixIn.FormatStr("taskResult.Images.Add(\"{0}\", null);", item.Key));
                        createLst.Add(StringMixIn.FormatStr("taskResult.Objects.AddImageInfo(taskResult.Images[\"{0}\"], \"{0}\");", item.Key));
                        useLst.Add(StringMixIn.FormatStr("IplImage {1} = result.GetImage(\"{2}.{0}\");", item.Key, imgNam, Key));
                        break;
                    default:
                        {
                            string strValue = "";
                            string strType = "";
                            switch (item.Type)
                            {
                                case ResultCreateItemType.Int:
                                    strValue = 0.ToString();
                                    // The configured text is used only when Value holds a literal
                                    // rather than a key; otherwise the type's default, such as 0,
                                    // is emitted.
                                    if (item.Value.KeyIsEmpty)
                                    {
                                        strValue = IniBase.StrToT<int>(item.Value.Value).ToString();
                                    }
                                    strType = "int";
                                    break;
                                case ResultCreateItemType.Double:
                                    // The double and bool defaults come from ToString, so the text
                                    // follows the current culture. The bool default and the
                                    // configured bool value are both lower-cased.
                                    strValue = 0.0.ToString();
                                    if (item.Value.KeyIsEmpty)
                                    {
                                        strValue = IniBase.StrToT<double>(item.Value.Value).ToString();
                                    }
                                    strType = "double";
                                    break;
                                case ResultCreateItemType.Bool:
                                    strValue = false.ToString().ToLower();
                                    if (item.Value.KeyIsEmpty)
                                    {
                                        strValue = IniBase.StrToT<bool>(item.Value.Value).ToString().ToLower();
                                    }
                                    strType = "bool";
                                    break;
                                case ResultCreateItemType.String:
                                    strValue = "";
                                    if (item.Value.KeyIsEmpty)
                                    {
                                        strValue = item.Value.Value;
                                    }
                                    // The string is wrapped in double quotes by AddWQuote, so an
                                    // empty value becomes a quoted empty string.
                                    strValue = strValue.AddWQuote();
                                    strType = "string";
                                    break;
                                case ResultCreateItemType.Color:
                                    strValue = "Color.Black";
                                    strType = "Color";
                                    break;
                                case ResultCreateItemType.Object:
                                    strValue = "null";
                                    if (item.Value.KeyIsEmpty)
                                    {
                                        // A literal Object value is pasted into the generated code
                                        // as an expression, not as a quoted string.
                                        strValue = item.Value.Value;
                                    }
                                    strType = "object";
                                    break;
                                default:
                                    break;
                            }
                            // Image items are handled in the case above, so each line here stores
                            // a value object rather than an image.
                            createLst.Add(StringMixIn.FormatStr("taskResult.Objects.Add(\"{0}\", {1});", item.Key, strValue));

                            useLst.Add(StringMixIn.FormatStr("{3} {1} = result.GetObject<{3}>(\"{2}.{0}\");", item.Key, imgNam, Key, strType));
                            break;
                        }
                }
            }

            // Both blocks are joined into a single list, with the create lines first, then the
            // read-back lines.
            var rtnLst = new List<string>();
            rtnLst.AddRange(createLst);
            rtnLst.Add("");
            rtnLst.AddRange(useLst);
            rtnLst.Add("");

            return rtnLst;
        }

        /// <summary>
        /// Looks up a localized text by this class's section name and a number; 1 is the task name,
        /// and 2 and 3 head the two generated blocks.
        /// </summary>
        static string ResStr(int no)
        {
            return Program.ResStr.Get("IAResultCreateTask", no);
        }

        public override IATaskCategory Category
        {
            get { return IATaskCategory.Result; }
        }
    }

    public class IAResultCreateTask : IATaskBase
    {
        /// <summary>
        /// Passes the shared IAResult and IAConfig to every item; each item checks its own Enabled
        /// tag, so disabled items add nothing.
        /// </summary>
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAResultCreateTaskConfig;
            foreach (var item in config.Items)
            {
                item.AddIntoTaskResult(IAResult, IAConfig, taskResult);
            }
        }
    }

    /// <summary>
    /// One result entry: a value type, the name it is stored under, where the value comes from, and
    /// a comment saved alongside it.
    /// </summary>
    [TypeConverter(typeof(ResultCreateItemConverter))]
    public class ResultCreateItem : ConfigBase
    {
        // Enabled
        public IABoolTag Enabled { get; set; }

        // Type
        public ResultCreateItemType Type { get; set; }

        // Key
        public string Key { get; set; }

        // Value
        public IAStringTag Value { get; set; }

        // Comment
        public string Comment { get; set; }

        public ResultCreateItem()
        {
            // Both assignments rely on implicit conversions to the tag types. A new item is
            // enabled, of Image type, and holds an empty literal value.
            Enabled = true;
            Type = ResultCreateItemType.Image;
            Key = "";
            Value = "";
            Comment = "";
        }

        /// <summary>
        /// Produces "Key=Value", followed by three spaces and the comment when one is set, or ""
        /// for an item that is always disabled. ResultCreateItemConverter uses this text.
        /// </summary>
        public override string ToString()
        {
            if (Enabled.AlwaysFalse) return "";
            var str = StringMixIn.FormatStr("{0}={1}", Key, Value);
            if (!Comment.IsNullOrWhiteSpace())
            {
                str += StringMixIn.FormatStr("   {0}", Comment);
            }
            return str;
        }

        /// <summary>
        /// Only the first '=' separates the parts, and the rest is joined back, so "A=x=y" gives
        /// Key "A" and Value "x=y". Type, Enabled and Comment are left unchanged.
        /// </summary>
        public void FromString(string str)
        {
            var lst = str.Split('=').ToList();
            Key = lst[0];
            Value.FromString(lst.Skip(1).ToList().JoinStr("="));
        }

        protected override string DefaultFilePath
        {
            get { return ""; }
        }

        protected override bool ReadInner(IniBase ini)
        {
            // When no Type is stored, Int is used here, whereas a newly constructed item defaults
            // to Image.
            Type = ini.GetValue("Type", ResultCreateItemType.Int);
            Key = ini.GetValue("Key", "");
            // A missing Enabled entry defaults to true only when the item has a non-blank Key, so
            // unused slots read as disabled.
            Enabled = ini.GetValue("Enabled", new IABoolTag(!Key.IsNullOrWhiteSpace()));
            Value = ini.GetValue("Value", new IAStringTag(""));
            Comment = ini.GetValue("Comment", "");
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("Type", Type);
            ini.SetValue("Key", Key);
            ini.SetValue("Enabled", Enabled);
            ini.SetValue("Value", Value);
            ini.SetValue("Comment", Comment);
            return true;
        }

        public override void Validate()
        {
        }

        /// <summary>
        /// Task keys that this item reads from, derived from Value.Key; disabled items and items
        /// with a literal value return an empty list.
        /// </summary>
        internal List<string> UsedTaskKeys
        {
            get
            {
                if (Enabled.AlwaysFalse) return new List<string>();
                if (Value.Key.IsNullOrWhiteSpace()) return new List<string>();
                return IAResult.KeyToTaskKeys(Value.Key);
            }
        }

        // ResultにcreateItemを追加する
        public void AddIntoTaskResult(IAResult result, IAConfig config, IATaskResult taskResult)
        {
            // Enabled is resolved through the result, so it can depend on another task's output
            // rather than only on a constant.
            if (!result.GetObject<bool>(Enabled)) return;
            // Images copy from the source when this task result is private. Bool values use
            // AddBools, which also stores a negated entry. Each other type stores plain objects.
            Type.Switch()
                .Case(ResultCreateItemType.Image,
                    () => AddImgs(taskResult, GetImgs(result, config, taskResult.IsPrivate)))
                .Case(ResultCreateItemType.Int, 
                    () => AddObjects(taskResult, GetT<int>(result)))
                .Case(ResultCreateItemType.Double,
                    () => AddObjects(taskResult, GetT<double>(result)))
                .Case(ResultCreateItemType.Bool, 
                    () => AddBools(taskResult, GetT<bool>(result)))
                .Case(ResultCreateItemType.String, 
                    () => AddObjects(taskResult, GetT<string>(result)))
                .Case(ResultCreateItemType.Color,
                    () => AddObjects(taskResult, GetT<Color>(result)))
                .Case(ResultCreateItemType.Object,
                    () => AddObjects(taskResult, GetT<object>(result)))
                .Exception();
        }

        // ResultにcreateItemを追加する。valueに直接値を指定してResultに追加する
        public void AddIntoTaskResult(object value, IATaskResult taskResult)
        {
            // Stores one value directly under Key without a suffix and without checking Enabled.
            // For Image, a value that is not an IplImage is stored as null. For Bool, the value
            // must be a boxed bool, or the unboxing cast throws.
            Type.Switch()
                .Case(ResultCreateItemType.Image,
                    () => AddImg(taskResult, value as IplImage, ""))
                .Case(ResultCreateItemType.Int,
                    () => AddObject(taskResult, value, ""))
                .Case(ResultCreateItemType.Double,
                    () => AddObject(taskResult, value, ""))
                .Case(ResultCreateItemType.Bool,
                    () => AddBool(taskResult, (bool)value, ""))
                .Case(ResultCreateItemType.String,
                    () => AddObject(taskResult, value, ""))
                .Case(ResultCreateItemType.Color,
                    () => AddObject(taskResult, value, ""))
                .Case(ResultCreateItemType.Object,
                    () => AddObject(taskResult, value, ""))
                .Exception();
        }

        /// <summary>
        /// Returns the item's values keyed by index, read the same way AddIntoTaskResult reads
        /// them; a disabled item yields an empty list.
        /// </summary>
        public SortedList<int, object> GetObjects(IAResult result, IAConfig config, bool canClone)
        {
            if (!result.GetObject<bool>(Enabled)) return new SortedList<int, object>();
            return new SortedList<int, object>(
                Type.Switch()
                .Case(ResultCreateItemType.Image,
                    () => GetImgs(result, config, canClone).ToDictionary(x => x.Key, x => (object)x.Value))
                .Case(ResultCreateItemType.Int,
                    () => GetT<int>(result).ToDictionary(x => x.Key, x => (object)x.Value))
                .Case(ResultCreateItemType.Double,
                    () => GetT<double>(result).ToDictionary(x => x.Key, x => (object)x.Value))
                .Case(ResultCreateItemType.Bool,
                    () => GetT<bool>(result).ToDictionary(x => x.Key, x => (object)x.Value))
                .Case(ResultCreateItemType.String,
                    () => GetT<string>(result).ToDictionary(x => x.Key, x => (object)x.Value))
                .Case(ResultCreateItemType.Color,
                    () => GetT<Color>(result).ToDictionary(x => x.Key, x => (object)x.Value))
                .Case(ResultCreateItemType.Object,
                    () => GetT<object>(result).ToDictionary())
                .Exception()
                );
        }

        /// <summary>
        /// A literal Value is a file path that is read as a single image at index 0; a relative
        /// path is resolved against config.Folder.
        /// </summary>
        SortedList<int, IplImage> GetImgs(IAResult result, IAConfig config, bool canClone)
        {
            if (Value.KeyIsEmpty)
            {
                var filePath = Value.Value;
                if (!Path.IsPathRooted(filePath)) filePath = Path.Combine(config.Folder, filePath);
                return new SortedList<int, IplImage>()
                {
                    {0, IAFileReadTask.Action(filePath) }
                };
            }

            var taskKey = IAResult.KeyToTaskKey(Value.Key);
            // If the source task's result is private, the images are always cloned, even when the
            // caller passed canClone as false.
            if (result.ContainsKey(taskKey) && result[taskKey].IsPrivate)
            {
                canClone = true;
            }

            // Each image in the returned list is replaced by its clone, so the caller gets copies
            // instead of the source result's instances.
            var rtnLst = result.GetImages(Value.Key);
            if (canClone)
            {
                foreach (var key in rtnLst.Keys.ToList())
                {
                    rtnLst[key] = rtnLst[key].Clone();
                }
            }
            return rtnLst;
        }

        /// <summary>
        /// A literal value is split on '|' and each part is converted to T, in order. For example,
        /// "1|2|3" gives {0:1, 1:2, 2:3}, while a single value gives one entry at index 0.
        /// Otherwise the values are read from the referenced key.
        /// </summary>
        SortedList<int, T> GetT<T>(IAResult result)
        {
            if (Value.KeyIsEmpty)
            {
                var lst = new SortedList<int, T>();
                foreach (var valueSub in Value.Value.Split('|'))
                {
                    lst.Add(lst.Count, IniBase.StrToT<T>(valueSub));
                }
                return lst;
            }
            else return result.GetObjects<T>(Value.Key);
        }

        void AddImgs(IATaskResult taskResult, SortedList<int,IplImage> imgs)
        {
            // Decides whether each stored name gets the list key as a suffix; the rule is in
            // GetObjsIsCorrection.
            bool isCorrection = GetObjsIsCorrection(imgs);

            foreach (var item in imgs)
            {
                AddImg(taskResult, item.Value, isCorrection ? item.Key.ToString() : "");
            }
        }

        void AddImg(IATaskResult taskResult, IplImage img, string suffix)
        {
            // The stored name is Key plus the suffix; for example, Key "Area" with suffix "2"
            // gives "Area2". The item's Comment is stored under the same name.
            var taskKey = Key + suffix;
            taskResult.Images.Add(taskKey, img);
            taskResult.Objects.AddImageInfo(img, taskKey);

            taskResult.Comments.Add(taskKey, Comment);
        }

        void AddObjects<T>(IATaskResult taskResult, SortedList<int, T> objs)
        {
            bool isCorrection = GetObjsIsCorrection(objs);

            foreach (var item in objs)
            {
                AddObject(taskResult, item.Value, isCorrection ? item.Key.ToString() : "");
            }
        }

        void AddObject<T>(IATaskResult taskResult, T obj, string suffix)
        {
            var taskKey = Key + suffix;
            taskResult.Objects.Add(taskKey, obj);

            taskResult.Comments.Add(taskKey, Comment);
        }

        /// <summary>
        /// Uses the same suffix rule as GetObjsIsCorrection, applied to bool values.
        /// </summary>
        void AddBools(IATaskResult taskResult, SortedList<int,bool> bools)
        {
            bool isCorrection;
            if(Value.KeyIsEmpty)
            {
                isCorrection = bools.Count >= 2;
            }
            else
            {
                isCorrection = Value.IsMultiKey;
            }
            foreach (var item in bools)
            {
                AddBool(taskResult, item.Value, isCorrection ? item.Key.ToString() : "");
            }
        }

        void AddBool(IATaskResult taskResult, bool bln, string suffix)
        {
            var taskKey = Key + suffix;
            taskResult.Objects.Add(taskKey, bln);

            taskResult.Comments.Add(taskKey, Comment);

            // Each bool also gets a negated entry with ".Not" placed before the suffix, so Key
            // "Ok" with suffix "1" gives "Ok1" and "Ok.Not1".
            taskKey = Key + ".Not" + suffix;
            taskResult.Objects.Add(taskKey, bln.Not());

            taskResult.Comments.Add(taskKey, "Not " + Comment);
        }

        /// <summary>
        /// A literal list gets suffixes only when it has two or more values. A key reference gets
        /// them whenever Value.IsMultiKey is true, even if only one value comes back.
        /// </summary>
        bool GetObjsIsCorrection<T>(SortedList<int,T> objs)
        {
            bool isCorrection;
            if (Value.KeyIsEmpty)
            {
                isCorrection = objs.Count >= 2;
            }
            else
            {
                isCorrection = Value.IsMultiKey;
            }
            return isCorrection;
        }
    }

    /// <summary>
    /// Converts between a ResultCreateItem and its "Key=Value" text form.
    /// </summary>
    class ResultCreateItemConverter : CommentPropertyConverter
    {
        public override object ConvertTo(
            ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
        {
            // Any other value or target type converts to an empty string.
            if (destinationType == typeof(string) && value is ResultCreateItem)
            {
                return value.ToString();
            }
            return "";
        }

        public override object ConvertFrom(
            ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            var item = new ResultCreateItem();
            var str = value as string;
            // A non-string input yields a default item; a string sets only Key and Value through
            // FromString.
            if (str != null)
            {
                item.FromString(str);
            }
            return item;
        }
    }
}
