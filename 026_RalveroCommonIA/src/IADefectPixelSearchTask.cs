/*
 * Finds pixels whose value differs greatly from the average of their four neighbours and marks
 * them in a binary image. The config keeps the source image key and a threshold tag, which
 * defaults to 64, and lists the tasks both depend on. The task gets the image and the resolved
 * threshold and then calls the static Action. Action filters with a neighbour-average kernel,
 * takes the absolute difference from the source, and binarizes that difference with the same value
 * used for both threshold and maximum.
 */
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// 欠陥素子を検出する
	/// </summary>
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IADefectPixelSearchTaskConfig : IATaskConfigBase
	{
		#region IATaskConfigBase
		public string SrcImgKey { get; set; }
		public IAIntTag Threshold { get; set; }
		IniFlow<IADefectPixelSearchTaskConfig> CreateFlow()
		{
			var flow = new IniFlow<IADefectPixelSearchTaskConfig>(this);
			flow.Add(x => x.SrcImgKey, "");
			flow.Add(x => x.Threshold, (IAIntTag)64);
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
			return new IADefectPixelSearchTask();
		}
		public override System.Collections.Generic.List<string> UsedTaskKeys
		{
			get
			{
				var keys = base.UsedTaskKeys;
				keys.AddRange(UsedImageTaskKeys);
				// The threshold can come from another task's result. Its task keys are added only
				// when the tag has a key set.
				if(Threshold.Key.Any())
				{
					keys.AddRange(Threshold.TaskKeys);
				}
				return keys;
			}
		}
		public override System.Collections.Generic.List<string> UsedImageTaskKeys
		{
			get
			{
				var keys = base.UsedImageTaskKeys;
				if(SrcImgKey != "")
				{
					keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
				}
				return keys;
			}
		}
		[Browsable(false)]
		public override string Name
		{
			get { return "欠陥素子検出"; }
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

	public class IADefectPixelSearchTask : IATaskBase
	{
		#region IATaskBase
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IADefectPixelSearchTaskConfig;
			var srcImg = GetImage(config.SrcImgKey);
			var threshold = GetObject(config.Threshold);
			var destImg = Action(srcImg, threshold);
			taskResult.Images.Add("", destImg);
		}
		#endregion IATaskBase
		#region static
		/// <summary>
		/// 欠陥素子検出
		/// </summary>
		/// <param name="srcImg">元画像</param>
		/// <param name="threshold">閾値</param>
		/// <returns>欠陥素子を1とした画像</returns>
		public static IplImage Action(IplImage srcImg, int threshold)
		{
			return Skin.Dispose(dis =>
			{
				// The kernel and the temporary image are registered with dis. The binary image
				// returned from the lambda is a separate result.
				var kernel = dis.Add(CreateKernel());
				var temp = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.NChannels));
				srcImg.Filter2D(temp, kernel);
				// The temporary image is overwritten with |source - average|. Example: a pixel of
				// 200 with neighbours averaging 100 gives 100, which exceeds the default 64.
				srcImg.AbsDiff(temp, temp);//|srcImg - temp|
				// The threshold is passed as both the threshold and the maximum value for the
				// binary step.
				return IABinaryTask.Action(temp, threshold, threshold, IAThresholdType.Binary);
			});
		}
		/// <summary>
		/// Builds the 3x3 kernel [0 .25 0; .25 0 .25; 0 .25 0]. The centre is zero, so a pixel's
		/// own value is left out of its average.
		/// </summary>
		static CvMat CreateKernel()
		{
			//周りの4画素を平均するカーネル
			var blank = new CvScalar(0);
			var val = new CvScalar(1.0 / 4);
			var kernel = Cv.CreateMat(3, 3, MatrixType.F32C1);
			kernel.Set(blank);
			kernel.Set2D(0, 1, val);
			kernel.Set2D(2, 1, val);
			kernel.Set2D(1, 0, val);
			kernel.Set2D(1, 2, val);
			return kernel;
		}
		#endregion static
	}
}
