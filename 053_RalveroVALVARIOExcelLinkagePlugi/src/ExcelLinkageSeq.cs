/*
 * Compares the add-in version found in the ExcelAddin folder next to the viewer executable with
 * the version the add-in reports, and starts installing the add-in from that folder. GetVersion
 * reads the .vsto file to find the application files folder, then reads that folder's manifest for
 * the assembly version. VerifyVersion checks only on its first call.
 */
using System;
using System.IO;
using System.Text.RegularExpressions;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.EnOceanSensorInfoPlugin;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ExcelLinkagePlugin
{
	/// <summary>
	/// 処理群
	/// </summary>
	static class ExcelLinkageSeq
	{
		static bool VerifiedVersion
		{
			get;
			set;
		}

        /// <summary>
        /// アドインのバージョンチェック
        /// </summary>
        /// <param name="args"></param>
		public static void VerifyVersion(VerifyVersionArgs args)
		{
			if (VerifiedVersion)
			{
				return;
			}

			// The flag is set before any file is read. If GetVersion finds nothing or throws,
			// later calls still skip the check.
			VerifiedVersion = true;

			var version = GetVersion();
			if (version == null || args.Version == null)
			{
				return;
			}

			Program.AddLog(Current.Method, new { Prog = version, Client = args.Version }.GetDump());

			if (version > args.Version)
			{
				MsgBox.Show(ResStr(1));
			}
		}

        /// <summary>
        /// アドインのバージョンを取得
        /// </summary>
        /// <returns></returns>
		static Version GetVersion()
		{
			var lines = InstallerDir.GetFile("KomMicsExcelAddIn.vsto").ReadAllLines();
			string applicationFilesDir = "";
			// Every line is scanned, so the last matching line decides the folder.
			foreach (var line in lines)
			{
				var match = line.Match("Application Files\\\\(.*)\\\\KomMicsExcelAddIn.dll\\.manifest");
				if (match.Success)
				{
					applicationFilesDir = match.Groups[1].Value;
				}
			}

			if (applicationFilesDir.IsNullOrEmpty())
			{
				return null;
			}

			lines = InstallerDir.GetFile($"Application Files\\{applicationFilesDir}\\KomMicsExcelAddIn.dll.manifest").ReadAllLines();

			foreach (var line in lines)
			{
				// The first matching assemblyIdentity line gives the version. An empty or
				// malformed capture makes the Version constructor throw.
				var match = line.Match("<assemblyIdentity.*name=\"KomMicsExcelAddIn\".*version=\"([0-9\\.]*)\"");
				if (match.Success)
				{
					return new Version(match.Groups[1].Value);
				}
			}

			return null;
		}

        /// <summary>
        /// アドインをインストール
        /// </summary>
        public static void Install()
		{
			ExcelLinkageInstaller.Install(InstallerDir);
		}

		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("ExcelLinkageSeq", no);
		}

		static DirectoryInfo InstallerDir
		{
			get
			{
				return Program.Viewer.ExePath.ToDir().GetDirectory("ExcelAddin");
			}
		}
	}
}
