/*
 * Turns 3D model files into in-memory streams, sorts file names by extension, and saves downloaded
 * model bytes to a path the user picks. STEP files pass through as raw bytes. Any other file goes
 * through ToSTL.GetBinaryList, which reads from a path, so server data is first written to a
 * shared temp file under the viewer temp folder. Both stream builders run inside Skin.LockByStr
 * with the same "Temp3DFilePath" key. Extension checks upper-case both sides, so matching ignores
 * case.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.Machine3DDatabase.Forms;
using EvlaTix.ViewerPluginBase;
using static EvlaTix.ViewerPluginBase.Program;
using GalleVio;
using GalleVio.SqlServerModel;
using RobotModelConv;
using Clipboard = System.Windows.Forms.Clipboard;

namespace EvlaTix.Machine3DDatabase
{
    class Machine3D
    {
        public static MemoryStream FileToStream(ServerFileReadData2 data)
        {
			// The temp file name depends only on the extension, so every call with the same
			// extension writes, converts and deletes the same file. For example, a ".robo" file
			// becomes TempPath\Parts3D.robo.
			return Skin.LockByStr("Temp3DFilePath", () =>
			{
				if (IsStepFile(data.File.FullName))
				{
					return new MemoryStream(data.Values);
				}

				// Temp3DFilePath is called again with the same extension on the delete line, so it
				// resolves to this same file.
				string tempPath = Temp3DFilePath(data.File.Extension).FullName;
				File.WriteAllBytes(tempPath, data.Values);

				List<byte> values = new ToSTL().GetBinaryList(tempPath);
				Temp3DFilePath(data.File.Extension).Delete();
				return new MemoryStream(values.ToArray());
			});
        }

        public readonly static string[] StepExts = new string[] { ".STEP", ".STP" };
        public readonly static string RoboExt = ".ROBO";

        /// <summary>
        /// STEP is tested first because ValidExts also holds the STEP extensions. If the checks
        /// were swapped, ".stp" would come back as Robo.
        /// </summary>
        public static FileType FileNameToFileType(string fileName)
        {
            if (IsStepFile(fileName)) return FileType.STEP;
            if (IsValidFile(fileName)) return FileType.Robo;
            return FileType.NONE;
        }

        /// <summary>
        /// Local-file variant. No temp copy is needed because the converter reads the given path
        /// directly.
        /// </summary>
        public static MemoryStream FileToStream(string filePath)
        {
            return Skin.LockByStr("Temp3DFilePath", () =>
            {
                if (IsStepFile(filePath)) return new MemoryStream(File.ReadAllBytes(filePath));

                List<byte> values = new ToSTL().GetBinaryList(filePath);
                return new MemoryStream(values.ToArray());
            });
        }

        public static DirectoryInfo TempPath => Viewer.TempPath.ToDir();

        /// <summary>
        /// For example, ".ROBO" gives Parts3D.ROBO in TempPath.
        /// </summary>
        public static FileInfo Temp3DFilePath(string ext) => TempPath.GetFile("Parts3D" + ext);

        public static void Show()
        {
            Viewer.AddChildForm(new Machine3DForm());
        }

        /// <summary>
        /// The dialog filter is STEP or ROBO, chosen from data.FileName, and it defaults to
        /// DocPath\FileName. An empty result means the user cancelled, so nothing is written.
        /// Exceptions are logged and shown rather than rethrown.
        /// </summary>
        public static void Download3DData(Machine3DData data, ServerFileReadData2 fileData)
        {
            try
            {
                var isStep = IsStepFile(data.FileName);

                string str = KmSaveFileDialog.ShowAndOpen(Viewer.MainForm, isStep ? StepExts : new string[] { RoboExt }, Viewer.DocPath + @"\" + data.FileName);

                if (str.IsNullOrEmpty()) return;

                File.WriteAllBytes(str, fileData.Values);
                Ralvero.Common.UI.Toast.Show(Viewer.MainForm, ResStr(1));
            }
            catch (Exception e)
            {
                Program.SetErr(e);
                MsgBox.Show(string.Format(ResStr(2), e.Message));
            }
        }

        /// <summary>
        /// A new list is built on each get, so callers can change it without touching StepExts.
        /// </summary>
        public static List<string> ValidExts
        {
            get
            {
                List<string> exts = new List<string>();
                exts.AddRange(StepExts);
                exts.Add(RoboExt);
                return exts;
            }
        }

        /// <summary>
        /// Path.GetExtension keeps the dot, so "model.stp" gives ".STP" and matches. A name with no
        /// extension gives an empty string, which matches nothing.
        /// </summary>
        public static bool IsStepFile(string fileName)
        {
            var ext = Path.GetExtension(fileName).ToUpper();
            return StepExts.Any(x => x.ToUpper().Equals(ext));
        }

        public static bool IsValidFile(string fileName)
        {
            var ext = Path.GetExtension(fileName).ToUpper();
            return ValidExts.Any(x => x.ToUpper().Equals(ext));
        }

        /// <summary>
        /// Only the ROBO extension counts, in any case.
        /// </summary>
        public static bool IsWorkFile(string fileName)
        {
            var ext = Path.GetExtension(fileName).ToUpper();
            return RoboExt.ToUpper().Equals(ext);
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("Machine3D", no);
    }
}
