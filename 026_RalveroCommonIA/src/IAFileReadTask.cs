/*
 * Loads an image file and makes it the task's main result. A relative FilePath is resolved against
 * IAConfig.Folder. The static Action picks a loader: paths that ImageFormatMixIn.FromPath
 * recognizes are read through a System.Drawing Bitmap and converted, and all others go to
 * OpenCvSharpMixIn.LoadBinaly. The image is stored under the empty key, and information about it
 * is added to the result objects.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.IO;
using System.Windows.Forms.Design;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAFileReadTaskConfig : IATaskConfigBase
    {
        /// <summary>
        /// In a property grid this attribute shows a file-chooser dialog for the path.
        /// </summary>
        [Editor(typeof(FileNameEditor), typeof(UITypeEditor))]
        public string FilePath { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;
            FilePath = ini.GetValue("FilePath", "");
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;
            ini.SetValue("FilePath", FilePath);
            return true;
        }

        public override void Validate() { }

        public override IATaskBase CreateTask() { return new IAFileReadTask(); }

        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        static string ResStr(int no)
        {
            return QuadaTor.Program.ResStr.Get("IAFileReadTask", no);
        }

        public override IATaskCategory Category { get { return IATaskCategory.File; } }
    }

    public class IAFileReadTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            string filePath = (configBase as IAFileReadTaskConfig).FilePath;
            // A relative path such as "a.bmp" is joined to IAConfig.Folder; a rooted path is used
            // unchanged.
            if (!Path.IsPathRooted(filePath)) filePath = Path.Combine(IAConfig.Folder, filePath);
            IplImage img = Action(filePath);
            taskResult.Images.Add("", img);
            // Information about the loaded image is added to the result objects with an empty
            // prefix, next to the image itself.
            taskResult.Objects.AddImageInfo(img, "");
        }

        /// <summary>
        /// 画像を読み込む
        /// </summary>
        /// <param name="filePath">ファイルパス</param>
        /// <returns>画像</returns>
        public static IplImage Action(string filePath)
        {
            if (ImageFormatMixIn.FromPath(filePath)!=null)
            {
                // The using block disposes the Bitmap as soon as the conversion returns.
                using (System.Drawing.Bitmap bitmap = new System.Drawing.Bitmap(filePath)) return bitmap.ToIplImage();
            }
            else
            {
                return OpenCvSharpMixIn.LoadBinaly(filePath);
            }
        }

        /// <summary>
        /// 画像を読み込む
        /// </summary>
        /// <param name="file">ファイル情報</param>
        /// <returns>画像</returns>
        public static IplImage Action(FileInfo file)
        {
            // The FileInfo overload passes the file's full path, so no folder resolution is
            // involved.
            return Action(file.FullName);
        }
    }
}
