/*
 * Grabs a single frame from a camera as a pipeline task. IACameraReadTaskConfig holds the device
 * index and seven optional capture properties, persisted in an ini, and creates IACameraReadTask.
 * Each call of Action opens the capture device, applies only the properties set to zero or more,
 * reads one frame, copies it into a new image and releases the device, so no capture stays open
 * between runs. A device that cannot be opened raises an exception, while a missing frame leaves
 * the task result without an image.
 */
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Ralvero.Common.IA
{
    //////////////////////////////////////////////////////////A


    //カメラの設定。
    [TypeConverter(typeof(UI.CommentPropertyConverter))]
    public class IACameraReadTaskConfig : IATaskConfigBase
    {
        // キャプチャリングするカメラのデバイスID。
        public int CaptureIndex { get; set; }

        // 画像サイズの折衷設定パラメータ。
        public double Width { get; set; }
        
        // 画像サイズの折衷設定パラメータ。
        public double Height { get; set; }

        // 輝度の折衷設定パラメータ。
        public double Brightness { get; set; }
        
        // コントラストの折衷設定パラメータ。
        public double Contrast { get; set; }

        // フレーム数の折衷設定パラメータ。
        public double Fps { get; set; }        

        // 色相の折衷設定パラメータ。
        public double Hue { get; set; }     
   
        // 彩度の折衷設定パラメータ。
        public double Saturation { get; set; }

        protected override bool ReadInner(Data.IniBase ini)
        {
            // After the base fields, the device defaults to index 0 and every property defaults to
            // -1, which Action treats as leaving the camera's own setting.
            if (!base.ReadInner(ini)) { return false; }

            CaptureIndex = ini.GetValue("CaptureIndex", 0);
            Width = ini.GetValue("Width", -1);
            Height = ini.GetValue("Height", -1);
            Brightness = ini.GetValue("Brightness", -1);
            Contrast = ini.GetValue("Contrast", -1);
            Fps = ini.GetValue("Fps", -1);
            Hue = ini.GetValue("Hue", -1);
            Saturation = ini.GetValue("Saturation", -1);

            return true;
        }

        protected override bool WriteInner(Data.IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) { return false; }

            // Unset properties are written back as -1, so they stay unset on the next read.
            ini.SetValue("CaptureIndex", CaptureIndex);
            ini.SetValue("Width", Width);
            ini.SetValue("Height", Height);
            ini.SetValue("Brightness", Brightness);
            ini.SetValue("Contrast", Contrast);
            ini.SetValue("Fps", Fps);
            ini.SetValue("Hue", Hue);
            ini.SetValue("Saturation", Saturation);
            return true;
        }

        /// <summary>
        /// Neither CaptureIndex nor the properties are range-checked here.
        /// </summary>
        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IACameraReadTask();
        }

        /// <summary>
        /// プロジェクト内で使用するキーを列挙する。
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                // Only the base keys: this config names no image or value from other tasks.
                return base.UsedTaskKeys;
            }
        }

        /// <summary>
        /// The display name is resource entry 2 of the IACameraReadTask table; entry 1 is the error
        /// text the task throws.
        /// </summary>
        [Browsable(false)]
        public override string Name { get { return ResStr(2); } }

        static string ResStr(int no)
        {
            return Program.ResStr.Get("IACameraReadTask", no);
        }

        /// <summary>
        /// Grouped with image-creating tasks, since it produces an image without an input image.
        /// </summary>
        public override IATaskCategory Category { get { return IATaskCategory.ImageCreate; } }
    }



    //////////////////////////////////////////////////////////B



    //////////////////////////////////////////////////////////C



    //////////////////////////////////////////////////////////D


    //////////////////////////////////////////////////////////E

    // カメラ読み込みタスク
    public class IACameraReadTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            // The as cast yields null for a foreign config type, and Action would then fail on
            // config.CaptureIndex.
            var img = Action(configBase as IACameraReadTaskConfig);
            // A null image means no frame was read, and nothing is added to Images in that case.
            if (img != null)
            {
                taskResult.Images.Add("", img);
            }
        }

        // 動作
        public static IplImage Action(IACameraReadTaskConfig config)
        {
            // Both handles start null so the finally block releases only what was actually
            // obtained.
            CvCapture cvCapture = null;
            IplImage img = null;
            try
            {
                // A new capture is opened on every call. Cv.CreateCameraCapture returns null when
                // the device cannot be opened, and that is turned into an exception carrying
                // resource text 1.
                cvCapture = Cv.CreateCameraCapture(config.CaptureIndex);    // カメラキャプチャ
                if (cvCapture == null)
                {
                    throw new Exception(ResStr(1));
                }
                // Properties are applied before the frame is queried; a value of 0 is sent, and
                // only negative values are skipped.
                if (config.Width >= 0) { Cv.SetCaptureProperty(cvCapture, CaptureProperty.FrameWidth, config.Width); }
                if (config.Height >= 0) { Cv.SetCaptureProperty(cvCapture, CaptureProperty.FrameHeight, config.Height); }
                if (config.Brightness >= 0) { Cv.SetCaptureProperty(cvCapture, CaptureProperty.Brightness, config.Brightness); }
                if (config.Contrast >= 0) { Cv.SetCaptureProperty(cvCapture, CaptureProperty.Contrast, config.Contrast); }
                if (config.Fps >= 0) { Cv.SetCaptureProperty(cvCapture, CaptureProperty.Fps, config.Fps); }
                if (config.Hue >= 0) { Cv.SetCaptureProperty(cvCapture, CaptureProperty.Hue, config.Hue); }
                if (config.Saturation >= 0) { Cv.SetCaptureProperty(cvCapture, CaptureProperty.Saturation, config.Saturation); }
                // QueryFrame grabs one frame from the capture, and it is copied into outImg before
                // the capture is released in finally.
                img = cvCapture.QueryFrame();
                if (img != null)
                {
                    var outImg = Cv.CreateImage(img.Size, img.Depth, img.ElemChannels);
                    Cv.Copy(img, outImg);
                    // outImg goes to the caller, and the finally block still runs after this
                    // return.
                    return outImg;
                }
                return null;
            }
            finally
            {
                if (cvCapture != null) { Cv.ReleaseCapture(cvCapture); }
                if (img != null) { img.Dispose(); }
            }
        }

        static string ResStr(int no)
        {
            return Program.ResStr.Get("IACameraReadTask", no);
        }
    }


    //////////////////////////////////////////////////////////F


    //////////////////////////////////////////////////////////G


    //////////////////////////////////////////////////////////H


    //////////////////////////////////////////////////////////I


    //////////////////////////////////////////////////////////J


    //////////////////////////////////////////////////////////K


    //////////////////////////////////////////////////////////L



    //////////////////////////////////////////////////////////n


    //////////////////////////////////////////////////////////O


    //////////////////////////////////////////////////////////p


    //////////////////////////////////////////////////////////Q


    //////////////////////////////////////////////////////////R


    //////////////////////////////////////////////////////////S


    //////////////////////////////////////////////////////////T


    //////////////////////////////////////////////////////////U



    //////////////////////////////////////////////////////////v


    //////////////////////////////////////////////////////////W


    //////////////////////////////////////////////////////////X


    //////////////////////////////////////////////////////////Y


    //////////////////////////////////////////////////////////Z


    //////////////////////////////////////////////////////////その他の名前
}
