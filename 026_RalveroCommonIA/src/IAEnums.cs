using Ralvero.Common.Data;

namespace Ralvero.Common.IA {
	// The pipeline's own enums, with the members their callers name.

	/// <summary>A task's group in the editor, with its name and colour</summary>
	public enum IATaskCategory {
		[KeyValue("Name", "画像処理"), KeyValue("Color", "LightSkyBlue")] ImageProcess,
		[KeyValue("Name", "画像演算"), KeyValue("Color", "LightGreen")] ImageCalc,
		[KeyValue("Name", "描画"), KeyValue("Color", "Khaki")] ImageDraw,
		[KeyValue("Name", "数値演算"), KeyValue("Color", "Plum")] ValueCalc,
		[KeyValue("Name", "ファイル"), KeyValue("Color", "LightSalmon")] File,
		[KeyValue("Name", "画像生成"), KeyValue("Color", "PaleTurquoise")] ImageCreate,
		[KeyValue("Name", "結果"), KeyValue("Color", "LightPink")] Result,
		[KeyValue("Name", "なし"), KeyValue("Color", "LightGray")] None,
	}

	public enum TaskState { Wait, Doing, Complete }

	public enum BinaryOperationType { Add, Sub, Mul, Div, AbsDiff, Avg, Max, Min, And, Or, Xor }

	public enum LogicalOperationType { And, Or, Nand, Nor }

	public enum ResultCreateItemType { Int, Double, Bool, String, Color, Image, Object }

	public enum GrayType { V, H, S, R, G, B, X, Y, Z }

	/// <summary>The first ones carry OpenCV's threshold type values, since the binary task casts them to ThresholdType</summary>
	public enum IAThresholdType {
		Binary = 0, BinaryInv = 1, Truncate = 2, ToZero = 3, ToZeroInv = 4, Mask = 7, Otsu = 8,
		OffsetOtsu = 100, Center, BinaryRange, BinaryInvRange, BinaryRange2, BinaryInvRange2,
	}

	public enum ContourSortItem { None, Area, Volume, Roundness }

	public enum MaskProcessingMode { SrcImg, Black, White, MaskBlackAvg, MaskWhiteAvg }

	public enum EdgeType { Sobel, SobelX, SobelY, Laplace, Canny, X = SobelX, Y = SobelY }

	public enum UnshadeType { BlurX, Median, Median3Iteration, Median5Iteration }

	public enum UnshadeResultType { Black, White, Both }

	public enum TemplateMatchDetectionOrder { ValueOrder, LineOrder }

	public enum LengthMeasDetectType { Black, Both, LtoD }

}
