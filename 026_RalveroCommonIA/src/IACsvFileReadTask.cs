/*
 * Turns a CSV file into a one-channel image whose rows and columns are the file's rows and cells.
 * The config class keeps the file path and pixel depth in the ini and creates the task. The task
 * finds the file, drops blank rows at the end, and sizes the image from the row count and the
 * first row's cell count. It then converts every cell to a number and publishes the image under
 * the empty key, together with its image info.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// CSVファイルを読み込む
	/// </summary>
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IACsvFileReadTaskConfig : IATaskConfigBase
	{
		#region IATaskConfigBase
		[Editor(typeof(System.Windows.Forms.Design.FileNameEditor), typeof(UITypeEditor))]
		public string FilePath { get; set; }
		public BitDepth Depth { get; set; }
		/// <summary>
		/// Reads the path and the pixel depth. If an entry is missing, the path is empty and the
		/// depth is 8-bit unsigned.
		/// </summary>
		protected override bool ReadInner(IniBase ini)
		{
			if(!base.ReadInner(ini)) return false;
			{
				FilePath = ini.GetValue("FilePath", "");
				Depth = ini.GetValue("Depth", BitDepth.U8);
			}
			return true;
		}
		protected override bool WriteInner(IniBase ini, bool all)
		{
			if(!base.WriteInner(ini, all)) return false;
			{
				ini.SetValue("FilePath", FilePath);
				ini.SetValue("Depth", Depth);
			}
			return true;
		}
		public override void Validate()
		{
		}
		public override IATaskBase CreateTask()
		{
			return new IACsvFileReadTask();
		}
		[Browsable(false)]
		public override string Name
		{
			get { return ResStr(1); }
		}
		private static string ResStr(int no) { return Program.ResStr.Get("IACsvFileReadTask", no); }
		public override IATaskCategory Category
		{
			get
			{
				return IATaskCategory.File;
			}
		}
		#endregion IATaskConfigBase
	}

	class IACsvFileReadTask : IATaskBase
	{
		#region IATaskBase
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IACsvFileReadTaskConfig;
			var csv = new Csv();
			var filePath = config.FilePath;
			// A relative path is resolved against IAConfig.Folder, so a value such as "data.csv"
			// reads the file from that folder.
			if(!Path.IsPathRooted(filePath)) { filePath = Path.Combine(IAConfig.Folder, filePath); }
			if(!csv.Read(filePath)) { throw new Exception("CSV file read error."); }
			// Drops rows from the end, one at a time, while the last row's joined text is empty.
			// Empty rows in the middle are kept.
			while(true)
			{
				if(!(csv.Count > 0 && csv.Last().JoinStr(",") == "")) { break; }
				csv.RemoveAt(csv.LastIndex());
			}
			// These checks run after trimming, so a file that holds only blank rows fails here as
			// having no rows.
			if(!(csv.Count > 0)) { throw new Exception("There is no row of the CSV file."); }
			if(!(csv.First().Count > 0)) { throw new Exception("There is no column of the CSV file."); }
			var height = csv.Count;
			// The width comes from the first row only, so every later row is read for exactly this
			// many cells.
			var width = csv.First().Count;
			var ret = Cv.CreateImage(new CvSize(width, height), config.Depth, 1);
			var dat = new CvScalar(0);
			for(int y = 0; y < height; y++)
			{
				var row = csv[y];
				for(int x = 0; x < width; x++)
				{
					// Each cell is parsed with ToDbl and written to channel 0, and the image's
					// depth decides how the number is stored.
					dat[0] = row[x].ToDbl();
					ret[y, x] = dat;
				}
			}
			taskResult.Images.Add("", ret);
			taskResult.Objects.AddImageInfo(ret, "");
		}
		#endregion IATaskBase
	}
}
