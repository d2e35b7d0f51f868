/*
 * Reads the URL from a .koms text file, taking the value after URL= (in any letter case) from the
 * last line that starts with it.
 */
using Ralvero.Common.Data;
using System;
using System.IO;
using System.Text.RegularExpressions;

namespace EvlaTix.KMV.DataShareFuncs
{
    public class ShareKomsFile
    {
        public string Url { get; set; } = "";

        const string UrlTag = "URL";

        public bool Read(string filePath)
        {
            try
            {
                foreach (var line in File.ReadAllLines(filePath))
                {
                    var mc = Regex.Match(line, $"^{UrlTag}=(.*)", RegexOptions.IgnoreCase);
                    if (mc.Success)
                        Url = mc.Groups[1].Value;
                }
                // No URL line, or a last URL= line with nothing after it, leaves Url empty and
                // goes to Program.ThrowException; errors caught below make Read return false.
                if (Url.IsNullOrEmpty())
                    Program.ThrowException("Tag not found");
                return true;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                return false;
            }
        }
    }
}
