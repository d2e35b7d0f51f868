/*
 * Static helpers for the parts 3D database: the accepted model extensions, the part number limit,
 * the temporary folder, and opening the database form.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Km3D;
using EvlaTix.Parts3DDatabase.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;

namespace EvlaTix.Parts3DDatabase
{
	public static class Parts3D
	{
		/// <summary>
		/// Built anew on each access from the Parts3DInfo extension lists, so callers can modify
		/// the result freely.
		/// </summary>
		public static List<string> ValidExts
		{
			get
			{
				List<string> ret = new List<string>();
				ret.AddRange(Parts3DInfo.StepExts);
				ret.Add(Parts3DInfo.WorkExt);
				ret.Add(Parts3DInfo.ZipExt);
				return ret;
			}
		}

		public static int PartsNumLimit => Parts3DData.TagDataLimit;

		public static DirectoryInfo TempPath => StringMixIn.ToDir(Program.Viewer.TempPath);

		public static void Show()
		{
			Program.Viewer.AddChildForm(new PartsDatabaseForm());
		}

		public static bool IsValidFile(string fileName)
		{
			// Path.GetExtension keeps the leading dot, so the entries must be stored in that form;
			// upper-casing both sides makes the match ignore case.
			string ext = Path.GetExtension(fileName).ToUpper();
			return ValidExts.Any((string x) => x.ToUpper().Equals(ext));
		}

		public static FileInfo Temp3DFilePath(string ext)
		{
			// The base name is fixed, so every call with the same extension returns the same
			// temporary path.
			return TempPath.GetFile("Parts3D" + ext);
		}
	}
}
