/*
 * Removes lens distortion from a stored image using a pinhole camera model. IAUndistortTaskConfig
 * carries the focal lengths, principal point and four distortion coefficients, persists them to
 * ini under keys equal to the property names, and creates IAUndistortTask. The task assembles a
 * 3x3 camera matrix and a 4x1 coefficient vector from that config. It passes them with the source
 * image to Cv.Undistort2 and returns the corrected image under the empty key.
 */
using Ralvero.Common.UI;
using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAUndistortTaskConfig : IATaskConfigBase
    {
        /// <summary>元画像のキー</summary>
        public string SrcImgKey { get; set; }
        /// <summary>焦点X</summary>
        public double FocalLength1 { get; set; }
        /// <summary>焦点Y</summary>
        public double FocalLength2 { get; set; }
        /// <summary>光学的中心座標X</summary>
        public double PrincipalPointX { get; set; }
        /// <summary>光学的中心座標Y</summary>
        public double PrincipalPointY { get; set; }
        /// <summary>歪み1</summary>
        public double Distorition1 { get; set; }
        /// <summary>歪み2</summary>
        public double Distorition2 { get; set; }
        /// <summary>歪み3</summary>
        public double Distorition3 { get; set; }
        /// <summary>歪み4</summary>
        public double Distorition4 { get; set; }

        /// <summary>
        /// Returns false without reading when the base read fails. A missing numeric value falls
        /// back to 0.0 and a missing source key to an empty string.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini))
                return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            FocalLength1 = ini.GetValue("FocalLength1", 0.0);
            FocalLength2 = ini.GetValue("FocalLength2", 0.0);
            PrincipalPointX = ini.GetValue("PrincipalPointX", 0.0);
            PrincipalPointY = ini.GetValue("PrincipalPointY", 0.0);
            Distorition1 = ini.GetValue("Distorition1", 0.0);
            Distorition2 = ini.GetValue("Distorition2", 0.0);
            Distorition3 = ini.GetValue("Distorition3", 0.0);
            Distorition4 = ini.GetValue("Distorition4", 0.0);
            return true;
        }
        /// <summary>
        /// Writes the same keys ReadInner reads, so a config round-trips through the ini; stops
        /// early if the base write fails.
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
                return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("FocalLength1", FocalLength1);
            ini.SetValue("FocalLength2", FocalLength2);
            ini.SetValue("PrincipalPointX", PrincipalPointX);
            ini.SetValue("PrincipalPointY", PrincipalPointY);
            ini.SetValue("Distorition1", Distorition1);
            ini.SetValue("Distorition2", Distorition2);
            ini.SetValue("Distorition3", Distorition3);
            ini.SetValue("Distorition4", Distorition4);
            return true;
        }
        public override void Validate()
        {
        }
        public override IATaskBase CreateTask()
        {
            return new IAUndistortTask();
        }
        /// <summary>
        /// Task keys are the base keys plus those derived from the source image key, so a
        /// dependency on the task producing the image is reported.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var result = base.UsedTaskKeys;
                result.AddRange(UsedImageTaskKeys);
                return result;
            }
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var result = base.UsedImageTaskKeys;
                result.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return result;
            }
        }
        /// <summary>
        /// The display name is hidden from the property grid and comes from resource section
        /// "IAUndistort", entry 1.
        /// </summary>
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("IAUndistort", no);
        }
        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAUndistortTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAUndistortTaskConfig;
            var img = GetImage(config.SrcImgKey);
            // The output matches the source in size, depth and channel count. It is not disposed
            // here because it becomes the task result.
            var dstImg = Cv.CreateImage(img.Size, img.Depth, img.ElemChannels);
            var distCoeffs = Cv.CreateMat(4, 1, MatrixType.F64C1);
            // The matrix is filled as [[FocalLength1, 0, PrincipalPointX], [0, FocalLength2,
            // PrincipalPointY], [0, 0, 1]], the OpenCV intrinsic layout with fx, fy, cx and cy.
            var cameraMatrix = Cv.CreateMat(3, 3, MatrixType.F64C1);
            Cv.SetReal2D(cameraMatrix, 0, 0, config.FocalLength1);
            Cv.SetReal2D(cameraMatrix, 0, 1, 0);
            Cv.SetReal2D(cameraMatrix, 0, 2, config.PrincipalPointX);
            Cv.SetReal2D(cameraMatrix, 1, 0, 0);
            Cv.SetReal2D(cameraMatrix, 1, 1, config.FocalLength2);
            Cv.SetReal2D(cameraMatrix, 1, 2, config.PrincipalPointY);
            Cv.SetReal2D(cameraMatrix, 2, 0, 0);
            Cv.SetReal2D(cameraMatrix, 2, 1, 0);
            Cv.SetReal2D(cameraMatrix, 2, 2, 1);
            // In OpenCV's four-coefficient form these are k1 and k2 (radial) and p1 and p2
            // (tangential); with all four at zero no distortion correction is applied.
            Cv.SetReal1D(distCoeffs, 0, config.Distorition1);
            Cv.SetReal1D(distCoeffs, 1, config.Distorition2);
            Cv.SetReal1D(distCoeffs, 2, config.Distorition3);
            Cv.SetReal1D(distCoeffs, 3, config.Distorition4);
            Cv.Undistort2(img, dstImg, cameraMatrix, distCoeffs);
            // Both matrices are needed only for the Undistort2 call, so they are released right
            // after it.
            cameraMatrix.Dispose();
            distCoeffs.Dispose();
            taskResult.Images.Add("", dstImg);
        }
    }
}
