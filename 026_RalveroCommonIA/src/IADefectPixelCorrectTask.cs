/*
 * Repairs pixels flagged in a mask image by replacing each flagged channel value with the average
 * of its usable four neighbours. The config keeps a source image key and a mask image key, and
 * lists the tasks that produce them as dependencies. The task gets both images and calls the
 * static Action. Action reads only from the source image and writes each result to a new image.
 * Because of this, pixels that were just corrected never feed into their neighbours' averages, and
 * the parallel loop has no pixel order to depend on.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using OpenCvSharp.Extensions;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// 欠陥素子補正処理を行う
	/// </summary>
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IADefectPixelCorrectTaskConfig : IATaskConfigBase
	{
		#region IATaskConfigBase
		public string SrcImgKey { get; set; }
		public string DefectPixelImgKey { get; set; }
		/// <summary>
		/// Both Read and Write use this one list of properties and defaults, so the ini keys stay
		/// the same in both directions.
		/// </summary>
		IniFlow<IADefectPixelCorrectTaskConfig> CreateFlow()
		{
			var flow = new IniFlow<IADefectPixelCorrectTaskConfig>(this);
			flow.Add(x => x.SrcImgKey, "");
			flow.Add(x => x.DefectPixelImgKey, "");
			return flow;
		}
		protected override bool ReadInner(IniBase ini)
		{
			if(!base.ReadInner(ini)) return false;
			return CreateFlow().Read(ini);
		}
		protected override bool WriteInner(IniBase ini, bool all)
		{
			if(!base.WriteInner(ini, all)) return false;
			return CreateFlow().Write(ini, all);
		}
		public override void Validate()
		{
		}
		public override IATaskBase CreateTask()
		{
			return new IADefectPixelCorrectTask();
		}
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
				// Empty keys are skipped, so a key that has not been set adds no dependency.
				if(SrcImgKey != "")
				{
					keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
				}
				if(DefectPixelImgKey != "")
				{
					keys.AddRange(IAResult.KeyToTaskKeys(DefectPixelImgKey));
				}
				return keys;
			}
		}
		[Browsable(false)]
		public override string Name
		{
			get { return "欠陥素子補正"; }
		}
		public override IATaskCategory Category
		{
			get
			{
				return IATaskCategory.ImageProcess;
			}
		}
		#endregion IATaskConfigBase
	}

	public class IADefectPixelCorrectTask : IATaskBase
	{
		#region IATaskBase
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IADefectPixelCorrectTaskConfig;
			var srcImg = GetImage(config.SrcImgKey);
			var defectPixelImg = GetImage(config.DefectPixelImgKey);
			var destImg = Action(srcImg, defectPixelImg);
			taskResult.Images.Add("", destImg);
		}
		#endregion IATaskBase
		#region static
		/// <summary>
		/// 処理する
		/// </summary>
		/// <param name="srcImg">元になる画像</param>
		/// <param name="defectPixelImg">0以外で指定された場所のみ補正する</param>
		public static IplImage Action(IplImage srcImg, IplImage defectPixelImg)
		{
			return Skin.Dispose(dis =>
			{
				var destImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.NChannels);
				srcImg.ParallelForEach((x, y) =>
				{
					var srcPix = srcImg[y, x];
					var defectPixelPix = defectPixelImg[y, x];
					for(int ch = 0; ch < srcImg.NChannels; ch++)
					{
						// Any nonzero mask value marks the channel as defective. Channels whose
						// mask value is zero are copied unchanged.
						if(defectPixelPix[ch].ToInt() != 0)
						{
							var sumList = new List<double>();
							// Looks at the left, right, upper and lower neighbours. A neighbour is
							// skipped when it lies outside the image or is itself flagged in the
							// same channel.
							var chValue = GetChValue(srcImg, defectPixelImg, x - 1, y, ch);
							if(chValue.IsSuccess) { sumList.Add(chValue.Value); }
							chValue = GetChValue(srcImg, defectPixelImg, x + 1, y, ch);
							if(chValue.IsSuccess) { sumList.Add(chValue.Value); }
							chValue = GetChValue(srcImg, defectPixelImg, x, y - 1, ch);
							if(chValue.IsSuccess) { sumList.Add(chValue.Value); }
							chValue = GetChValue(srcImg, defectPixelImg, x, y + 1, ch);
							if(chValue.IsSuccess) { sumList.Add(chValue.Value); }
							if(sumList.Any())
							{
								// Example: the neighbours hold 10 and 20, a third lies outside the
								// image and the fourth is flagged, so the value becomes (10+20)/2
								// = 15. If no neighbour is usable, the original value stays.
								srcPix[ch] = sumList.Average();
							}
						}
					}
					// The whole scalar is written for every pixel, so pixels without a flag also
					// reach the new image.
					destImg[y, x] = srcPix;
				});
				return destImg;
			});
		}
		/// <summary>
		/// Returns false with 0 when the position is outside the image or flagged as defective in
		/// this channel. Otherwise it returns the source value of that channel.
		/// </summary>
		static SuccessAnd<double> GetChValue(IplImage srcImg, IplImage defectPixelImg, int x, int y, int ch)
		{
			if(x < 0 || y < 0 || x >= srcImg.Width || y >= srcImg.Height) { return SuccessAnd.New(false, 0d); }
			var defectPixelPix = defectPixelImg[y, x];
			if(defectPixelPix[ch].ToInt() != 0) { return SuccessAnd.New(false, 0d); }
			var srcPix = srcImg[y, x];
			return SuccessAnd.New(true, srcPix[ch]);
		}
		#endregion static
	}
}
