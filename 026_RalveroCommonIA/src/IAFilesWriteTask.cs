/*
 * Writes up to ten keyed images into one folder, all with one extension. The config keeps a fixed
 * list of ten items that `ReadInner` rebuilds, and `Item0`–`Item9` expose them to the property
 * grid. `ActionInner` resolves the folder and creates it, then writes the enabled items in
 * parallel. It gathers every exception and rethrows one after all items finish. `IAFilesWriteItem`
 * and its converter give each item a "Key , FileName" text form for editing.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Runtime.CompilerServices;
using System.IO;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA {
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAFilesWriteTaskConfig : IATaskConfigBase {
        public IAStringTag Folder { set; get; }
        public IAStringTag Extension { set; get; }

        /// <summary>
        /// `Item0`–`Item9` index this list directly, so they need the ten entries that `ReadInner`
        /// creates.
        /// </summary>
        internal List<IAFilesWriteItem> Items { set; get; }
        public IAFilesWriteItem Item0 => Items[0];
        public IAFilesWriteItem Item1 => Items[1];
        public IAFilesWriteItem Item2 => Items[2];
        public IAFilesWriteItem Item3 => Items[3];
        public IAFilesWriteItem Item4 => Items[4];
        public IAFilesWriteItem Item5 => Items[5];
        public IAFilesWriteItem Item6 => Items[6];
        public IAFilesWriteItem Item7 => Items[7];
        public IAFilesWriteItem Item8 => Items[8];
        public IAFilesWriteItem Item9 => Items[9];

        protected override bool ReadInner(IniBase ini) {
            // The ten default items are created before the base read, so the list holds ten
            // entries even when that read fails and `false` is returned.
            Items = new List<IAFilesWriteItem>();
            for(int i = 0; i < 10; ++i) {
                Items.Add(new IAFilesWriteItem());
            }

            if(!base.ReadInner(ini)){
                return false;
            }

            // An empty `Folder` resolves to the configuration folder itself in `ActionInner`;
            // `Extension` defaults to "jpg".
            Folder = ini.GetValue<IAStringTag>("Folder",new IAStringTag(""));
            Extension = ini.GetValue<IAStringTag>("Extension", new IAStringTag("jpg"));
            for(int i = 0; i < Items.Count; ++i) {
                Items[i].Key = ini.GetValue<string>("Item{0}.Key".FormatStr(i), "");
                Items[i].FileName = ini.GetValue<string>("Item{0}.FileName".FormatStr(i), "");
                // `Enabled` defaults to true, so an item with a key but no stored `Enabled` entry
                // is written.
                Items[i].Enabled = ini.GetValue<IABoolTag>(string.Format("Item{0}.{1}", i, "Enabled"), new IABoolTag(true));
            }            

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all) {
            if(!base.WriteInner(ini, all)) {
                return false;
            }

            ini.SetValue<IAStringTag>("Folder", Folder);
            ini.SetValue<IAStringTag>("Extension", Extension);
            // All ten items are stored by index, including empty ones, so reading them back
            // restores the same positions.
            for(int i = 0; i < Items.Count; ++i) {
                ini.SetValue<string>("Item{0}.Key".FormatStr(i), Items[i].Key);
                ini.SetValue<string>("Item{0}.FileName".FormatStr(i), Items[i].FileName);
                ini.SetValue<IABoolTag>(string.Format("Item{0}.{1}", i, "Enabled"), Items[i].Enabled);
            }

            return true;
        }

        public override void Validate() {
        }

        public override IATaskBase CreateTask() {
            return new IAFilesWriteTask();
        }

        /// <summary>
        /// The tag task keys of `Folder` and `Extension` are added only when that tag has a
        /// non-empty `Key`.
        /// </summary>
        public override List<string> UsedTaskKeys { get{
            List<string> keys = base.UsedTaskKeys;
            keys.AddRange(UsedImageTaskKeys);
            if (Folder.Key.Any()) {
                keys.AddRange(Folder.TaskKeys);
            }
            if (Extension.Key.Any()) {
                keys.AddRange(Extension.TaskKeys);
            }
            return keys;
        }}

        /// <summary>
        /// Both an item's image key and the key of its `Enabled` tag count as image dependencies;
        /// empty keys are skipped.
        /// </summary>
        public override List<string> UsedImageTaskKeys { get {
            List<string> keys = base.UsedImageTaskKeys;
            foreach(var item in Items) {
                if (item.Key.Any()) {
                    keys.AddRange(IAResult.KeyToTaskKeys(item.Key));
                }
                if (item.Enabled.Key.Any()) {
                    keys.AddRange(IAResult.KeyToTaskKeys(item.Enabled.Key));
                }
            }
            return keys;
        }}

        [Browsable(false)]
        public override string Name => ResStr(1);

        static string ResStr(int no) {
            return Program.ResStr.Get(nameof(IAFilesWriteTask), no);
        }

        public override IATaskCategory Category => IATaskCategory.File;
    }

    public class IAFilesWriteTask : IATaskBase {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult) {
            IAFilesWriteTaskConfig config = configBase as IAFilesWriteTaskConfig;
            // `Folder` and `Extension` are tags, so their values are resolved through `GetObject`
            // at run time.
            string folder = GetObject(config.Folder);
            string extension = GetObject(config.Extension);
            // A relative or blank folder is resolved against the configuration's folder, as the
            // file read and write tasks resolve their paths.
            if(!Path.IsPathRooted(folder)) {
                folder = Path.Combine(this.IAConfig.Folder, folder);
            }
            // The folder is created once, before the parallel writes, so no item writes into a
            // missing folder; an existing folder is left as it is.
            Directory.CreateDirectory(folder);

            // The queue is concurrent because the item lambdas run on several threads at once.
            var exs = new ConcurrentQueue<Exception>();
            // Each item's exception is caught and queued, so one failed write doesn't stop the
            // others.
            System.Threading.Tasks.Parallel.ForEach(config.Items, item => {
                try {
                    bool enabled = GetObject(item.Enabled);


                    // Items with a blank key, or with `Enabled` resolving to false, are skipped
                    // without error.
                    if (item.Key.IsNullOrWhiteSpace() || !enabled) {
                        return;
                    }

                    // The file name falls back to the key. Key "a", FileName "" and extension
                    // "png" give "a.png" in the folder; FileName "b" gives "b.png". The dot is
                    // added here, so an extension ".png" would give "a..png".
                    string fileName = item.FileName;
                    if (fileName.IsNullOrWhiteSpace()) {
                        fileName = item.Key;
                    }
                    IAFileWriteTask.Action(
                        GetImage(item.Key),
                        Path.Combine(folder,fileName) + "." + extension
                   );
                }
                catch(Exception ex) {
                    exs.Enqueue(ex);
                }
            });
            // This runs only after every item has finished. The first exception in the queue is
            // thrown, and that order follows completion order, not item order.
            if (exs.Any()) {
                throw exs.First();
            }
        }
    }

    [TypeConverter(typeof(IAFilesWriteItemConverter))]
    public class IAFilesWriteItem {
        public string Key { set; get; } = "";
        public string FileName { set; get; } = "";
        public IABoolTag Enabled { set; get; } = true;

        /// <summary>
        /// Blank key gives "", blank file name gives the key alone, and otherwise the result is
        /// "Key , FileName".
        /// </summary>
        public override string ToString() {
            if (Key.IsNullOrWhiteSpace()) return "";
            if (FileName.IsNullOrWhiteSpace()) return Key;
            return Key + " , " + FileName;
        }
        /// <summary>
        /// Splits on commas, trims each part, and takes the first part as `Key` and the second as
        /// `FileName`, so "a , b" gives "a" and "b". Any further parts are ignored, and `Enabled`
        /// is left unchanged.
        /// </summary>
        public void FromString(string str) {
            List<string> tmp = str.Split(',').ToList();
            Key = tmp[0].Trim();
            if(tmp.Count >= 2) {
                FileName = tmp[1].Trim();
            }
            else {
                FileName = "";
            }
        }

    }
    internal class IAFilesWriteItemConverter : CommentPropertyConverter {
        /// <summary>
        /// Any destination type other than string yields an empty string.
        /// </summary>
        public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType) {
            if(destinationType == typeof(string) && value is IAFilesWriteItem) {
                return (value as IAFilesWriteItem).ToString();
            }
            return "";
        }

        /// <summary>
        /// A value that isn't a string yields a default item with empty `Key` and `FileName` and
        /// `Enabled` true.
        /// </summary>
        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value) {
            var t = new IAFilesWriteItem();
            var str = value as string;
            if(str != null) {
                t.FromString(str);
            }
            return t;
        }
    }
}
