using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Plugin;

namespace EvlaTix.KMLib.ShareConfigs
{
    /// <summary>Writing share files and checking that their machines may be shown</summary>
    public static class ShareFileMngLib
    {
        /// <summary>
        /// True when every machine of a share file is in the user's machine list. A missing one
        /// throws when throwException is set.
        /// </summary>
        public static bool McAccessCheck(IEnumerable<string> mcIds, List<string> dbMcIds, bool throwException = false)
        {
            var missing = (mcIds ?? Enumerable.Empty<string>()).Where(x => dbMcIds.Contains(x).Not()).ToList();
            if (missing.Any() && throwException)
            {
                throw new UnauthorizedAccessException("No access to the machine(s) " + missing.JoinStr(", "));
            }
            return missing.Any().Not();
        }

        /// <summary>
        /// Asks the user where to save the share file (the documents folder, named by the config's
        /// FileNameHeader and the time) and writes it. False when cancelled or not written.
        /// </summary>
        public static bool OutputShareConfig(this DataShareConfigBase config)
        {
            using (var dlg = new SaveFileDialog())
            {
                dlg.Filter = $"share file (*{DataShareConfigBase.Extension})|*{DataShareConfigBase.Extension}";
                dlg.InitialDirectory = PluginHost.Viewer?.DocPath ?? Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments);
                dlg.FileName = $"{config.FileNameHeader}_{DateTime.Now:yyyyMMdd_HHmmss}{DataShareConfigBase.Extension}";
                if (dlg.ShowDialog(PluginHost.Viewer?.MainForm) != DialogResult.OK)
                {
                    return false;
                }
                if (File.Exists(dlg.FileName))
                {
                    File.Delete(dlg.FileName);
                }
                return config.Write(dlg.FileName);
            }
        }
    }
}
