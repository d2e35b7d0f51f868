using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Resources;
using System.Windows.Forms;

namespace Ralvero.Common
{
    /// <summary>
    /// A string table read by class name and number: key "&lt;cls&gt;_&lt;no&gt;_EN" or "_JP", the
    /// language taken from <see cref="Language"/>. An optional text file of "key=text" lines in the
    /// program's folder, named at construction, overrides single entries.
    /// </summary>
    public class ResString
    {
        /// <summary>"JP" or "EN"; starts from the user's UI culture</summary>
        public static string Language { get; set; } =
            CultureInfo.CurrentUICulture.TwoLetterISOLanguageName == "ja" ? "JP" : "EN";

        /// <summary>Font for the current language's UI text</summary>
        public static string FontName => Language == "JP" ? "MS UI Gothic" : "Segoe UI";

        /// <summary>Fixed-pitch font for the current language</summary>
        public static string FixFontName => Language == "JP" ? "MS Gothic" : "Consolas";

        private static ResString Shared => Program.ResStr;

        /// <summary>Text of the library's own table</summary>
        public static string GetStr(string cls, int no) => Shared.Get(cls, no);

        public static string GetStr(string cls, int no, string language) => Shared.Get(cls, no, language);

        private ResourceManager Manager { get; }
        private Dictionary<string, string> Overrides { get; } = new Dictionary<string, string>();

        public ResString(ResourceManager manager) : this(manager, "") { }

        public ResString(ResourceManager manager, string name)
        {
            Manager = manager;
            if (string.IsNullOrEmpty(name)) return;
            var path = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath) ?? "", name);
            if (!File.Exists(path)) return;
            foreach (var line in File.ReadAllLines(path))
            {
                var i = line.IndexOf('=');
                if (i > 0) Overrides[line.Substring(0, i).Trim()] = line.Substring(i + 1).Replace("\\n", "\n");
            }
        }

        public string Get(string cls, int no) => Get(cls, no, Language);

        /// <summary>The text of a named key of cls ("&lt;cls&gt;_&lt;name&gt;_EN"/"_JP"); the name itself where neither exists</summary>
        public string Get(string cls, string name)
        {
            var lang = Language == "JP" ? "JP" : "EN";
            return Find($"{cls}_{name}_{lang}") ?? Find($"{cls}_{name}_{(lang == "JP" ? "EN" : "JP")}") ?? name;
        }

        /// <summary>The text in the given language, falling back to the other one; "" if neither exists</summary>
        public string Get(string cls, int no, string language)
        {
            var lang = language == "JP" ? "JP" : "EN";
            return Find($"{cls}_{no}_{lang}") ?? Find($"{cls}_{no}_{(lang == "JP" ? "EN" : "JP")}") ?? "";
        }

        private string Find(string key)
        {
            if (Overrides.TryGetValue(key, out var text)) return text;
            try { return Manager?.GetString(key, CultureInfo.InvariantCulture); }
            catch (MissingManifestResourceException) { return null; }
        }
    }

    /// <summary>A parameterless action (the library's own delegate type)</summary>
    public delegate void Action();
}
