using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// Ini settings held in memory, in the plain "[section]" / "key=value" text form. With a path,
    /// the file is read when the object is made and written back on Dispose if anything was set.
    /// Sections and keys keep the order they were first set in and are matched ignoring case.
    /// </summary>
    public class IniOnMemory : IniBase
    {
        private const string CrLfMark = "<CRLF>";
        private const string LfMark = "<LF>";

        private List<KeyValuePair<string, List<KeyValuePair<string, string>>>> Sections { get; } =
            new List<KeyValuePair<string, List<KeyValuePair<string, string>>>>();

        private bool Modified { get; set; }

        /// <summary>The text encoding of the file (UTF-8 unless set)</summary>
        public System.Text.Encoding Encoding { get; set; } = System.Text.Encoding.UTF8;

        public IniOnMemory() : this("") { }

        public IniOnMemory(string path) : base(path)
        {
            if (HasFilePath && File.Exists(FilePath)) ReadAllInner();
            Modified = false;
        }

        /// <summary>Reads the file at FilePath (text lines)</summary>
        protected virtual void ReadAllInner()
        {
            FromStrings(File.ReadAllLines(FilePath, Encoding));
            RestoreValueCRLF();
        }

        /// <summary>Writes all sections to FilePath (text lines, line breaks in values marked)</summary>
        protected virtual void WriteAllInner()
        {
            ReplaceValueCRLF();
            try
            {
                System.IO.Directory.CreateDirectory(Path.GetDirectoryName(FilePath));
                File.WriteAllLines(FilePath, ToStrings(), Encoding);
            }
            finally
            {
                RestoreValueCRLF();
            }
        }

        public override void Dispose()
        {
            if (HasFilePath && Modified) WriteAllInner();
            Modified = false;
        }

        private List<KeyValuePair<string, string>> FindSection(string section, bool create)
        {
            var items = Sections.FirstOrDefault(x => string.Equals(x.Key, section, StringComparison.OrdinalIgnoreCase)).Value;
            if (items == null && create)
            {
                items = new List<KeyValuePair<string, string>>();
                Sections.Add(new KeyValuePair<string, List<KeyValuePair<string, string>>>(section, items));
            }
            return items;
        }

        protected override void GetValue(string key, out string value, string defaultValue)
        {
            var items = FindSection(FullSection, false);
            var i = items?.FindIndex(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase)) ?? -1;
            value = i >= 0 ? items[i].Value : defaultValue;
        }

        protected override void SetValue(string key, string value)
        {
            var items = FindSection(FullSection, true);
            var i = items.FindIndex(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase));
            var item = new KeyValuePair<string, string>(key, value ?? "");
            if (i >= 0) items[i] = item; else items.Add(item);
            Modified = true;
        }

        public override Dictionary<string, string> GetItems()
        {
            var items = FindSection(FullSection, false) ?? new List<KeyValuePair<string, string>>();
            return items.ToDictionary(x => x.Key, x => x.Value);
        }

        public override List<string> GetSections() => Sections.Select(x => x.Key).ToList();

        /// <summary>The ini text, one line each</summary>
        public List<string> ToStrings()
        {
            var lines = new List<string>();
            foreach (var section in Sections)
            {
                lines.Add("[" + section.Key + "]");
                lines.AddRange(section.Value.Select(x => x.Key + "=" + x.Value));
            }
            return lines;
        }

        /// <summary>Replaces everything with the sections and keys of the ini text lines</summary>
        public void FromStrings(IEnumerable<string> lines)
        {
            Sections.Clear();
            List<KeyValuePair<string, string>> items = null;
            foreach (var raw in lines)
            {
                var line = raw.TrimEnd('\r');
                if (line.StartsWith("[") && line.TrimEnd().EndsWith("]"))
                {
                    var name = line.Trim();
                    items = FindSection(name.Substring(1, name.Length - 2), true);
                    continue;
                }
                var j = line.IndexOf('=');
                if (items == null || j <= 0 || line.TrimStart().StartsWith(";")) continue;
                items.Add(new KeyValuePair<string, string>(line.Substring(0, j), line.Substring(j + 1)));
            }
            Modified = true;
        }

        public byte[] ToBytes() => Encoding.UTF8.GetBytes(string.Join("\n", ToStrings()));

        public void FromBytes(byte[] bytes) => FromStrings(Encoding.UTF8.GetString(bytes ?? new byte[0]).Split('\n'));

        /// <summary>Marks the line breaks inside values so that each value stays on one line</summary>
        public void ReplaceValueCRLF() =>
            ChangeValues(x => x.Replace("\r\n", CrLfMark).Replace("\n", LfMark));

        /// <summary>Puts back the line breaks that ReplaceValueCRLF marked</summary>
        public void RestoreValueCRLF() =>
            ChangeValues(x => x.Replace(CrLfMark, "\r\n").Replace(LfMark, "\n"));

        private void ChangeValues(Func<string, string> change)
        {
            foreach (var section in Sections)
                for (var i = 0; i < section.Value.Count; i++)
                    section.Value[i] = new KeyValuePair<string, string>(section.Value[i].Key, change(section.Value[i].Value));
        }

        /// <summary>True when both hold the same sections, keys and values; differences are logged if asked</summary>
        public bool Equals(IniOnMemory other, bool writeLog)
        {
            var a = ToStrings();
            var b = other?.ToStrings() ?? new List<string>();
            if (a.SequenceEqual(b)) return true;
            if (writeLog)
                foreach (var line in a.Except(b).Concat(b.Except(a)))
                    Log.Add(nameof(IniOnMemory), "Diff " + line);
            return false;
        }
    }
}
