/*
 * Reads barcodes from an image with ZXing and draws decoded results back onto an image. The read
 * task either decodes the source once or, when adaptive binarization is on, binarizes it at
 * several sizes in parallel, decodes each copy and merges the results by text. Each decode becomes
 * a BarcodeResult, which trims its corner points, adds a fourth point and derives an angle. The
 * draw task fetches such result lists by key and renders text first, then outlines.
 */
using System.Collections.Generic;
using OpenCvSharp;
using System.Drawing;
using Ralvero.Common.Data;
using System.Linq;

namespace Ralvero.Common.IA {
	#region BarcodeReadTask

	[global::System.ComponentModel.TypeConverterAttribute(typeof(global::Ralvero.Common.UI.CommentPropertyConverter))]
	public class IABarcodeReadTaskConfig : IATaskConfigBase {
		public string SrcImgKey { get; set; }

		IniFlow<IABarcodeReadTaskConfig> CreateFlow() {
			var flow = new IniFlow<IABarcodeReadTaskConfig>(this);
			flow.Add(x => x.SrcImgKey, "");
			flow.Add(x => x.Format, ZXing.BarcodeFormat.CODABAR | ZXing.BarcodeFormat.CODE_39 | ZXing.BarcodeFormat.CODE_93 | ZXing.BarcodeFormat.CODE_128 | ZXing.BarcodeFormat.EAN_8 | ZXing.BarcodeFormat.EAN_13 | ZXing.BarcodeFormat.ITF | ZXing.BarcodeFormat.RSS_14 | ZXing.BarcodeFormat.RSS_EXPANDED | ZXing.BarcodeFormat.UPC_A | ZXing.BarcodeFormat.UPC_E);
			flow.AddConfig(AdaptiveBinary, "AdaptiveBinary");
			return flow;
		}

		protected override bool ReadInner(IniBase ini){
			if (!base.ReadInner(ini)) return false;
			return CreateFlow().Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all) {
			if (!base.WriteInner(ini, all)) return false;
			return CreateFlow().Write(ini, all);
		}

		public override void Validate() {
		}

		public override IATaskBase CreateTask() {
			return new IABarcodeReadTask();
		}

		public override List<string> UsedTaskKeys { get {
			var keys = base.UsedTaskKeys;
			keys.AddRange(UsedImageTaskKeys);
			return keys;
		}}

		public override List<string> UsedImageTaskKeys { get {
			var keys = base.UsedImageTaskKeys;
			keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
			return keys;
		}}

		[global::System.ComponentModel.Browsable(false)]
		public override string Name { get { return "バーコード読み込み"; }}
		public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; }}
		public ZXing.BarcodeFormat Format { get; set; } = ZXing.BarcodeFormat.CODABAR | ZXing.BarcodeFormat.CODE_39 | ZXing.BarcodeFormat.CODE_93 | ZXing.BarcodeFormat.CODE_128 | ZXing.BarcodeFormat.EAN_8 | ZXing.BarcodeFormat.EAN_13 | ZXing.BarcodeFormat.ITF | ZXing.BarcodeFormat.RSS_14 | ZXing.BarcodeFormat.RSS_EXPANDED | ZXing.BarcodeFormat.UPC_A | ZXing.BarcodeFormat.UPC_E;
		public IABarcodeReadAdaptiveBinaryConfig AdaptiveBinary { get; } = new IABarcodeReadAdaptiveBinaryConfig();
	}

	[global::System.ComponentModel.TypeConverterAttribute(typeof(global::Ralvero.Common.UI.CommentPropertyConverter))]
	public class IABarcodeReadAdaptiveBinaryConfig : ConfigBase {
		public bool Use { get; set; }
		public int SizeMin { get; set; }
		public int SizeMax { get; set; }
		public int Count { get; set; }
		public int ParallelCount { get; set; }

		IniFlow<IABarcodeReadAdaptiveBinaryConfig> CreateFlow() {
			var flow = new IniFlow<IABarcodeReadAdaptiveBinaryConfig>(this);
			flow.Add(x => x.Use, false);
			flow.Add(x => x.SizeMin, 21);
			flow.Add(x => x.SizeMax, 201);
			flow.Add(x => x.Count, 10);
			flow.Add(x => x.ParallelCount, 8);
			return flow;
		}

		protected override bool ReadInner(IniBase ini){
			return CreateFlow().Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all) {
			return CreateFlow().Write(ini, all);
		}

		public List<int> GetSizes() {
			// Takes Count values spread logarithmically between SizeMin and SizeMax and raises
			// each even value by one so every size is odd (22 becomes 23). Duplicates are then
			// dropped, so the list can be shorter than Count.
			var sizes = Range.New(SizeMin, SizeMax).GetLogValues(Count).ToList(x => x.IsOdd() ? x : x + 1).Distinct().ToList();
			return sizes;
		}
	}

	public class IABarcodeReadTask : IATaskBase {
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult){
			var config = configBase as IABarcodeReadTaskConfig;
			// Goes through the three-argument Action, so the adaptive setting decides between a
			// single decode and the multi-size path.
			var results = Action(GetImage(config.SrcImgKey), config.Format, config.AdaptiveBinary);
			taskResult.Objects.Add("Count", results.Count);
			taskResult.Objects.Add("Result", results);
			
			// Codes are numbered by position in the merged list and points by a second index, so a
			// code with four points yields X0..X3 and Y0..Y3.
			foreach (var(result, i) in results.AndIndex()) {
				taskResult.Objects.Add($"Code{i}.Text", result.Text);
				foreach (var(pt, pi) in result.Points.AndIndex()) {
					taskResult.Objects.Add($"Code{i}.X{pi}", pt.X);
					taskResult.Objects.Add($"Code{i}.Y{pi}", pt.Y);
				}
				taskResult.Objects.Add($"Code{i}.Angle", result.Angle);
			}
			// Publishes the sizes actually tried, joined by commas, only when the adaptive path
			// ran.
			if (config.AdaptiveBinary.Use) taskResult.Objects.Add("SizeString", config.AdaptiveBinary.GetSizes().JoinStr(","));
		}

		public static List<BarcodeResult> Action(IplImage img, ZXing.BarcodeFormat format) {
			// TryHarder favours detection over speed; the combined flag set is passed as a single
			// PossibleFormats entry.
			var reader = new ZXing.BarcodeReader { Options = new ZXing.Common.DecodingOptions { TryHarder = true, PossibleFormats = new[] { format }.ToList() }};
			using (Bitmap bmp = img.ToBitmap()) {
				// A null from DecodeMultiple becomes an empty array, so the caller always gets a
				// list.
				var results = reader.DecodeMultiple(bmp) ?? new ZXing.Result[0];
				return results.Where(x => format.AllBitOn(x.BarcodeFormat)).ToList(x => new BarcodeResult(x));
			}
		}

		public static List<BarcodeResult> Action(IplImage img, ZXing.BarcodeFormat format, IABarcodeReadAdaptiveBinaryConfig adaptiveBinary) {
			if (!adaptiveBinary.Use) return Action(img, format);
			// Each size yields its own binarized copy, decoded on a worker with at most
			// ParallelCount running at once. The copy is disposed once its decode returns.
			var results2nd = adaptiveBinary.GetSizes().AsParallel().WithDegreeOfParallelism(adaptiveBinary.ParallelCount).Select(size => {
				using (var imgBin = IAAdaptiveBinaryTask.Action(img, AdaptiveThresholdType.MeanC, ThresholdType.Binary, size, 0))
				return Action(imgBin, format);
			}).ToList();

			//一致しているものは統合する。
			var results2 = new List<BarcodeResult>();
			// Flattens the per-size lists and keeps the first result seen for each distinct Text,
			// so a code found at several sizes is reported once.
			foreach (var result in results2nd.Flat()) {
				if (!results2.Any(x => x.Text == result.Text)) results2.Add(result);
			}

			return results2;
		}
	}
	/// <summary>
	/// One decoded code. The parameterless constructor leaves an empty text, no points and Angle 0.
	/// </summary>
	public class BarcodeResult {
		public string Text { get; protected set; }
		public List<Point> Points { get; }
		public double Angle { get; }

		public BarcodeResult() {
			Text = "";
			Points = new List<Point>();
		}

		internal BarcodeResult(ZXing.Result result) {
			Text = result.Text;
			Points = result.ResultPoints.ToList(x => new Point(x.X.ToInt(), x.Y.ToInt()));

			// With three or more points, extras are cut to three. A fourth point is Points[1]
			// moved by twice center.GetDif(Points[1]), where center is Points[0] offset by
			// Points[2] and halved. Angle runs from that center to the same kind of midpoint of
			// Points[2] and the new point. With fewer points, they stay as decoded and Angle stays
			// 0.
			if (Points.Count >= 3) {
				Points.Resize(3, default(Point));
				var center  = Points[0].GetOffset(Points[2]).Divide(2f);
				var point4  = Points[1].GetOffset(center.GetDif(Points[1]).Multiply(2f));
				Points.Add(point4);
				var point4Center = Points[2].GetOffset(Points[3]).Divide(2f);
				Angle = center.GetAngle(point4Center);
			}
		}
	}

	#endregion

	#region BarcodeResultDrawTask

	[global::System.ComponentModel.TypeConverterAttribute(typeof(global::Ralvero.Common.UI.CommentPropertyConverter))]
	public class IABarcodeResultDrawTaskConfig : IATaskConfigBase {
		public string SrcImgKey { get; set; }
		public string ResultKey { get; set; }
		public IAColorTag Color { get; set; }
		public int LineWidth { get; set; }
		public IADoubleTag TextSize { get; set; }
		public IAIntTag OffsetX { get; set; }
		public IAIntTag OffsetY { get; set; }
		public bool TextBackgroundFill { get; set; }

		IniFlow<IABarcodeResultDrawTaskConfig> CreateFlow() {
			var flow = new IniFlow<IABarcodeResultDrawTaskConfig>(this);
			flow.Add(x => x.SrcImgKey, "");
			flow.Add(x => x.ResultKey, "");
			flow.Add(x => x.Color, new IAColorTag(System.Drawing.Color.Red));
			flow.Add(x => x.LineWidth, 2);
			flow.Add(x => x.TextSize, new IADoubleTag(1));
			flow.Add(x => x.OffsetX, new IAIntTag(0));
			flow.Add(x => x.OffsetY, new IAIntTag(0));
			flow.Add(x => x.TextBackgroundFill, false);
			return flow;
		}

		protected override bool ReadInner(IniBase ini){
			if (!base.ReadInner(ini)) return false;
			return CreateFlow().Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all) {
			if (!base.WriteInner(ini, all)) return false;
			return CreateFlow().Write(ini, all);
		}

		public override void Validate() {
		}

		public override IATaskBase CreateTask() {
			return new IABarcodeResultDrawTask();
		}

		public override List<string> UsedTaskKeys { get {
			var keys = base.UsedTaskKeys;
			keys.AddRange(UsedImageTaskKeys);
			keys.AddRange(IAResult.KeyToTaskKeys(ResultKey));
			if (Color.Key.Any()) keys.AddRange(Color.TaskKeys);
			if (TextSize.Key.Any()) keys.AddRange(TextSize.TaskKeys);
			if (OffsetX.Key.Any()) keys.AddRange(OffsetX.TaskKeys);
			if (OffsetY.Key.Any()) keys.AddRange(OffsetY.TaskKeys);
			return keys;
		}}

		public override List<string> UsedImageTaskKeys { get {
			var keys = base.UsedImageTaskKeys;
			keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
			return keys;
		}}

		[global::System.ComponentModel.Browsable(false)]
		public override string Name { get { return "バーコード結果描画"; }}
		public override IATaskCategory Category { get { return IATaskCategory.ImageDraw; }}
	}

	public class IABarcodeResultDrawTask : IATaskBase {
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult){
			var config = configBase as IABarcodeResultDrawTaskConfig;

			var img = GetImage(config.SrcImgKey);
			// Results and both offsets come back as maps keyed by int index, and the three maps
			// may hold different index sets.
			var allResults = GetObjects<IEnumerable<BarcodeResult>>(config.ResultKey);
			var color = GetObject(config.Color);
			var textSize = GetObject(config.TextSize);
			var oXs = GetObjects<int>(config.OffsetX);
			var oYs = GetObjects<int>(config.OffsetY);

			// Indices from all three maps are merged, and a map missing an index borrows its first
			// entry's value. With results at 0 and 1 and OffsetX only at 0, index 1 reuses that
			// offset; an empty map supplies its default instead.
			var keys = allResults.Keys.ToList(); keys.AddRange(oXs.Keys); keys.AddRange(oYs.Keys); keys = keys.Distinct().ToList();
			foreach (int i in keys) {
				if (!allResults.ContainsKey(i)) allResults.Add(i, allResults.FirstOrDefault().Value);
				if (!oXs.ContainsKey(i)) oXs.Add(i, oXs.FirstOrDefault().Value);
				if (!oYs.ContainsKey(i)) oYs.Add(i, oYs.FirstOrDefault().Value);
			}

			// With background fill, the box takes the frame color and the text a color from
			// BackToFore. Otherwise the background is Color.Empty and the text uses the frame
			// color.
			var textBackColor = config.TextBackgroundFill ? color : Color.Empty;
			var textForeColor = config.TextBackgroundFill ? color.BackToFore() : color;

			// Text is drawn on the Bitmap first and the bitmap is then converted for the OpenCV
			// outlines, so frames are painted over text. Null or empty result lists are skipped in
			// both passes.
			using (Bitmap bmp = img.ToBitmap()) {
				foreach (var i in keys) if (!allResults[i].IsNullOrEmpty()) DrawText(bmp, allResults[i].ToList(), textForeColor, textBackColor, textSize, oXs[i], oYs[i]);
				var imgDraw = bmp.ToIplImage();
				foreach (var i in keys) if (!allResults[i].IsNullOrEmpty()) DrawFrame(imgDraw, allResults[i].ToList(), color, config.LineWidth, oXs[i], oYs[i]);
				taskResult.Images.Add("", imgDraw);
			}
		}

		static void DrawFrame(IplImage img, List<BarcodeResult> results, Color color, int lineWidth, int offsetX, int offsetY) {
			foreach (var result in results) {
				// Points are shifted by the offsets and joined as a closed polygon.
				var offsetPoints = result.Points.ToArray(x => x.GetOffset(offsetX, offsetY).ToCvPoint());
				img.DrawOrFillPolyLine(new CvPoint[][] { offsetPoints }, true, color.ToCvColor(), lineWidth);
			}
		}

		static void DrawText(Bitmap bmp, List<BarcodeResult> results, Color foreColor, Color backColor, double textSize, int offsetX, int offsetY) {
			var texts = results.ToList(x => x.Text);
			// Text is anchored at the top-left of each code's point bounding box, using the
			// minimum X and minimum Y taken separately.
			var points = results.ToList(x => {
				var x2 = x.Points.Min(pt => pt.X);
				var y2 = x.Points.Min(pt => pt.Y);
				return new Point(x2, y2);
			});
			IATextDrawTask.ActionForDotNetRendering(bmp, texts, points, foreColor, textSize, true, new Point(offsetX, offsetY), backColor);
		}

	}

	#endregion
}
