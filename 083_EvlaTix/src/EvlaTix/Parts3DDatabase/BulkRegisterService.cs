using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Km3D;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using Ionic.Zip;

namespace EvlaTix.Parts3DDatabase
{
	/// <summary>
	/// Registers every 3D file of a folder: each file goes to the part number its name gives (the name without its
	/// extension), tagged as a product (a zip holding an OBJ as a parts list), with the checks the upload dialog makes.
	/// </summary>
	public class BulkRegisterService
	{
		private List<FileInfo> Files { get; }

		public BulkRegisterService(string dir)
		{
			Files = new DirectoryInfo(dir).GetFiles().Where(x => Parts3D.IsValidFile(x.Name)).OrderBy(x => x.Name).ToList();
		}

		public int FilesCount => Files.Count;

		/// <summary>Files done so far (read from another thread while Register runs)</summary>
		public volatile int FinishedFilesCount;

		/// <summary>Set to stop after the file being registered</summary>
		public volatile bool CancelRequest;

		/// <summary>One result collection per file, its part number's result in it</summary>
		public List<BulkRegisterResultCollection> Register(DataAttributeInfo att)
		{
			var ret = new List<BulkRegisterResultCollection>();
			foreach (var file in Files)
			{
				if (CancelRequest) break;
				var results = new BulkRegisterResultCollection(file.Name);
				var partsNum = Path.GetFileNameWithoutExtension(file.Name).Trim().ToUpper();
				try
				{
					results.Add(new BulkRegisterResult(partsNum, file.Name, RegisterFile(file, partsNum, att)));
				}
				catch (System.Exception e)
				{
					results.IsError = true;
					results.Message = e.Message;
					results.Add(new BulkRegisterResult(partsNum, file.Name, e.Message));
				}
				ret.Add(results);
				FinishedFilesCount++;
			}
			return ret;
		}

		/// <summary>Registers one file; the reason it is not registered, or "" when it is</summary>
		private string RegisterFile(FileInfo file, string partsNum, DataAttributeInfo att)
		{
			if (Parts3DInfo.IsWorkFile(file.Name)) return ResStr(9);
			var tag = Parts3DDataTagType.Product;
			if (Parts3DInfo.IsZipFile(file.Name))
			{
				if (ZipFile.CheckZipPassword(file.FullName, "").Not()) return ResStr(21);
				using (var zip = ZipFile.Read(file.FullName))
				{
					if (zip.Any(x => Path.GetExtension(x.FileName).EqualsIgnoreCase(".OBJ")).Not()) return ResStr(22);
				}
				tag = Parts3DDataTagType.PartsList;
			}
			var attIds = new List<int> { att?.ID ?? 0 };
			var same = Program.Viewer.Service.Get3DPartsDataListWithAttribute(new List<string> { partsNum }, attIds).Where(x => x.NumTag == tag).ToList();
			if (same.Count >= Parts3D.PartsNumLimit) return string.Format(ResStr(4), partsNum, tag.Name());
			if (same.Any(x => x.FilePath.EqualsIgnoreCase(file.Name))) return string.Format(ResStr(5), file.Name, partsNum);

			var data = new Parts3DData { FilePath = file.Name, NumTag = tag, PartsNum = partsNum, ProcessTag = "", DataAttId = att?.ID ?? 0, McIds = "" };
			Program.Viewer.Service.AddParts3DDatas(new List<Parts3DData> { data }, new ServerFileWriteData { Path = file.Name, Values = File.ReadAllBytes(file.FullName) });
			return "";
		}

		/// <summary>The upload dialog's messages, as the same checks give them</summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get("UploadForm", no);
	}
}
