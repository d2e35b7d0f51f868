/*
 * Extracts edges with Sobel, SobelX, SobelY, Laplace or Canny and keeps both a signed result and
 * an absolute 8-bit result. The config keeps the source key, aperture size (default 3), method
 * (default Sobel) and two threshold tags (defaults 50 and 100). The thresholds are used only by
 * Canny. The task calls the static Action, publishes its output under "SignedEdge", and publishes
 * the absolute-value 8-bit copy under the empty key.
 */
using System;
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// 画像のエッジを抽出する処理
	/// </summary>
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IAEdgeTaskConfig : IATaskConfigBase
	{
		#region IATaskConfigBase
		public string SrcImgKey { get; set; }
		public ApertureSize Size { get; set; }
		public EdgeType Type { get; set; }
		public IADoubleTag Threshold1 { get; set; }
		public IADoubleTag Threshold2 { get; set; }
		protected override bool ReadInner(IniBase ini)
		{
			if(!base.ReadInner(ini)) return false;
			{
				SrcImgKey = ini.GetValue("SrcImgKey", "");
				Size = ini.GetValue("Size", ApertureSize.Size3);
				Type = ini.GetValue("Type", EdgeType.Sobel);
				Threshold1 = ini.GetValue("Threshold1", new IADoubleTag(50));
				Threshold2 = ini.GetValue("Threshold2", new IADoubleTag(100));
			}
			return true;
		}
		protected override bool WriteInner(IniBase ini, bool all)
		{
			if(!base.WriteInner(ini, all)) return false;
			{
				ini.SetValue("SrcImgKey", SrcImgKey);
				ini.SetValue("Size", Size);
				ini.SetValue("Type", Type);
				ini.SetValue("Threshold1", Threshold1);
				ini.SetValue("Threshold2", Threshold2);
			}
			return true;
		}
		public override void Validate()
		{
		}
		public override IATaskBase CreateTask()
		{
			return new IAEdgeTask();
		}
		public override System.Collections.Generic.List<string> UsedTaskKeys
		{
			get
			{
				var keys = base.UsedTaskKeys;
				keys.AddRange(UsedImageTaskKeys);
				return keys;
			}
		}
		public override System.Collections.Generic.List<string> UsedImageTaskKeys
		{
			get
			{
				var keys = base.UsedImageTaskKeys;
				keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
				return keys;
			}
		}
		[Browsable(false)]
		public override string Name
		{
			// Resource number 2 is the display name. Number 1 is the error message the task uses
			// for Canny on a multi-channel image.
			get { return ResStr(2); }
		}
		private static string ResStr(int no) { return Program.ResStr.Get("IAEdgeTask", no); }
		public override IATaskCategory Category
		{
			get
			{
				return IATaskCategory.ImageProcess;
			}
		}
		#endregion IATaskConfigBase
	}

	public class IAEdgeTask : IATaskBase
	{
		#region IATaskBase
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IAEdgeTaskConfig;
			var srcImg = GetImage(config.SrcImgKey);
			var threshold1 = GetObject(config.Threshold1);
			var threshold2 = GetObject(config.Threshold2);

			var edge = Action(srcImg, config.Size, config.Type, threshold1, threshold2);
			taskResult.Images.Add("SignedEdge", edge);

			// ConvertScaleAbs takes the absolute value and saturates to 0..255. Example: -40
			// becomes 40 and -300 becomes 255.
			var absEdge = Cv.CreateImage(srcImg.Size, BitDepth.U8, srcImg.NChannels);
			Cv.ConvertScaleAbs(edge, absEdge);
			taskResult.Images.Add("", absEdge);
		}
		#endregion IATaskBase
		#region static
		/// <summary>
		/// 画像のエッジを抽出する処理
		/// 符号付きで出力される
		/// </summary>
		/// <param name="srcImg">処理元画像</param>
		/// <param name="size">カーネルのサイズ（Sobel、Laplace、Cannyのみ）</param>
		/// <param name="type">エッジを抽出する方式</param>
		/// <param name="threshold1">エッジの閾値</param>
		/// <param name="threshold2">エッジの閾値</param>
		public static IplImage Action(IplImage srcImg, ApertureSize size, EdgeType type, double threshold1 = 0, double threshold2 = 0)
		{
			// If the type matches no case in the switch, this empty image is returned as the
			// result.
			var dstImg = new IplImage();
			// Derivatives can be negative and larger than 255, so the output is 16-bit signed. An
			// F32 source keeps F32.
			var doubleBit = BitDepth.S16;
			if(srcImg.Depth == BitDepth.F32) { doubleBit = BitDepth.F32; }
			switch(type)
			{
			case EdgeType.Sobel:
				dstImg = Cv.CreateImage(srcImg.Size, doubleBit, srcImg.NChannels);
				// With dx=1 and dy=1 this is the mixed second derivative, not a combined gradient
				// magnitude. SobelX and SobelY give the single-direction first derivatives.
				srcImg.Sobel(dstImg, 1, 1, size);
				break;
			case EdgeType.SobelX:
				dstImg = Cv.CreateImage(srcImg.Size, doubleBit, srcImg.NChannels);
				srcImg.Sobel(dstImg, 1, 0, size);
				break;
			case EdgeType.SobelY:
				dstImg = Cv.CreateImage(srcImg.Size, doubleBit, srcImg.NChannels);
				srcImg.Sobel(dstImg, 0, 1, size);
				break;
			case EdgeType.Laplace:
				dstImg = Cv.CreateImage(srcImg.Size, doubleBit, srcImg.NChannels);
				srcImg.Laplace(dstImg, size);
				break;
			case EdgeType.Canny:
				// Canny accepts only single-channel input and always gives unsigned 8-bit output,
				// ignoring the 16-bit choice above.
				if(srcImg.NChannels != 1) { throw new Exception(ResStr(1)); }
				dstImg = Cv.CreateImage(srcImg.Size, BitDepth.U8, srcImg.NChannels);
				Cv.Canny(srcImg, dstImg, threshold1, threshold2, size);
				break;
			}
			return dstImg;
		}
		static string ResStr(int no) { return Program.ResStr.Get("IAEdgeTask", no); }
		#endregion static
	}
}
