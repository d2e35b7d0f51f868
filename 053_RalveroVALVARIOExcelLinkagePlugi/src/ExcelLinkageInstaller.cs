using System.Diagnostics;
using System.IO;
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ExcelLinkagePlugin
{
    /// <summary>Installs the Excel add-in from its package beside the viewer (ExcelAddin/KomMicsExcelAddIn.vsto)</summary>
    static class ExcelLinkageInstaller
    {
        /// <summary>Hands the add-in's deployment manifest to the system, whose add-in installer asks the user; without the package it says where it was looked for</summary>
        public static void Install(DirectoryInfo installerDir)
        {
            var vsto = installerDir.GetFile("KomMicsExcelAddIn.vsto");
            if (!vsto.Exists)
            {
                Program.ThrowException(ResStr(1).FormatStr(vsto.FullName));
            }

            Process.Start(vsto.FullName);
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ExcelLinkageInstaller), no);
        }
    }
}
