/*
 * Writes one channel of an image to a CSV file, one line per image row and one cell per pixel. The
 * config class keeps the source image key and the output path in the ini. It also reports the task
 * that produces the source image, so that task is listed as a dependency. At run time the task
 * gets the image by its key and resolves a relative path against IAConfig.Folder. It then calls
 * the static Action, which builds the CSV rows and throws if the write fails.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Design;
using System.IO;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using OpenCvSharp.Extensions;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// CSVファイルを書き込む処理
	/// </summary>
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IACsvFileWriteTaskConfig : IATaskConfigBase
	{
		#region IATaskConfigBase
		public string SrcImgKey { get; set; }
		[Editor(typeof(System.Windows.Forms.Design.FileNameEditor), typeof(UITypeEditor))]
		public string FilePath { get; set; }
		protected override bool ReadInner(IniBase ini)
		{
			if(!base.ReadInner(ini)) return false;
			{
				SrcImgKey = ini.GetValue("SrcImgKey", "");
				FilePath = ini.GetValue("FilePath", "");
			}
			return true;
		}
		protected override bool WriteInner(IniBase ini, bool all)
		{
			if(!base.WriteInner(ini, all)) return false;
			{
				ini.SetValue("SrcImgKey", SrcImgKey);
				ini.SetValue("FilePath", FilePath);
			}
			return true;
		}
		public override void Validate()
		{
		}
		/// <summary>
		/// The task dependencies are the base keys plus the image dependencies, so the task that
		/// produces the source image is included.
		/// </summary>
		public override List<string> UsedTaskKeys
		{
			get
			{
				var keys = base.UsedTaskKeys;
				keys.AddRange(UsedImageTaskKeys);
				return keys;
			}
		}
		public override List<string> UsedImageTaskKeys
		{
			get
			{
				var keys = base.UsedImageTaskKeys;
				// Turns the source image key into the keys of the tasks that produce it. Unlike
				// the other tasks here, an empty key is not skipped.
				keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
				return keys;
			}
		}
		public override IATaskBase CreateTask()
		{
			return new IACsvFileWriteTask();
		}
		[Browsable(false)]
		public override string Name
		{
			get { return "CSVファイル書込"; }
		}
		public override IATaskCategory Category
		{
			get
			{
				return IATaskCategory.File;
			}
		}
		#endregion IATaskConfigBase
	}

	public class IACsvFileWriteTask : IATaskBase
	{
		#region IATaskBase
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IACsvFileWriteTaskConfig;
			var img = GetImage(config.SrcImgKey);
			var filePath = config.FilePath;
			// A relative path is resolved against the configured folder, the same way the CSV read
			// task does it.
			if(!Path.IsPathRooted(filePath)) { filePath = Path.Combine(IAConfig.Folder, filePath); }
			Action(img, filePath);
		}
		#endregion IATaskBase
		#region static
		/// <summary>
		/// 処理する
		/// </summary>
		/// <param name="img">CSVファイルの元になる画像</param>
		/// <param name="filePath">出力CSVファイル</param>
		public static void Action(IplImage img, string filePath)
		{
			var csv = new Csv();
			for(int y = 0; y < img.Height; y++)
			{
				// Each image row starts a new CSV line, so a 640x480 image gives 480 lines of 640
				// cells each.
				var l = csv.Add();
				for(int x = 0; x < img.Width; x++)
				{
					var pix = img[y, x];
					// Only channel 0 is written. The other channels of a colour image are not
					// stored in the file.
					l.Add(pix[0].ToString());
				}
			}
			if(!csv.Write(filePath, false)) { throw new Exception("CSV file write error."); }
		}
		#endregion static
	}
}
