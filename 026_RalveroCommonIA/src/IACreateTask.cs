/*
 * Creates an image of a given size, depth and channel count filled with one colour and puts it in
 * the result under the empty key. The Action overloads all lead to the CvScalar one: a Color is
 * converted to a scalar, and a double is repeated into all four components.
 */
using System.Drawing;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	public class IACreateTask : IATaskBase
	{

		protected override void ActionInner (IATaskConfigBase configBase,
		                                     IATaskResult taskResult)
		{
			var config = configBase as IACreateTaskConfig;

			//◆画像生成
			var img = Action (new Size (GetObject<int> (config.Width), GetObject<int> (config.Height)), config.Depth, config.ChCount, config.Color);

			taskResult.Images.Add ("", img);
			
		}

		public static IplImage Action (Size size, BitDepth depth, int chCount, Color color) {
			return Action (size.ToCvSize (), depth, chCount, color);
		}

		public static IplImage Action (CvSize size, BitDepth depth, int chCount, Color color) {
			return Action (size, depth, chCount, (CvScalar)color.ToCvColor ());
		}

		public static IplImage Action (CvSize size, BitDepth depth, int chCount, double value) {
			return Action (size, depth, chCount, new CvScalar (value, value, value, value));
		}

		public static IplImage Action (CvSize size, BitDepth depth, int chCount, CvScalar color) {
			var img = Cv.CreateImage (size, depth, chCount);
			// Thickness -1 fills the rectangle, and corners (0,0) to (width-1,height-1) cover
			// every pixel, e.g. 0..639 by 0..479 for 640×480.
			img.DrawRect (0, 0, size.Width - 1, size.Height - 1, color, -1);
			return img;
		}
	}
}
