/*
 * Declares the library's shared vocabulary: enums for query options, layout directions, device and
 * motor states and UI styles, callback delegates, interfaces for PLC and OPC addresses and for map
 * and print hooks, and COM interop interfaces for reaching an OPC server. None of it runs by
 * itself; behavior lives in the code that switches on these values or implements these interfaces.
 * Each enum number comes either from an explicit initializer or from declaration order, where an
 * implicit member takes the previous member's value plus one, so inserting or reordering members
 * renumbers everything after them. The interop types carry COM GUIDs and TypeIdentifier, which
 * lets the runtime treat them as equivalent to matching declarations in other assemblies.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Printing;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Ralvero.Common.Data;

namespace Ralvero.Common.Data {
	/// <summary>
	/// Each member carries a word form under the Name key and a one-character form under the Symbol
	/// key; And is 0 and Or is 1 by declaration order.
	/// </summary>
	public enum LogicalOperator {
		[KeyValue("Name", "and")]
		[KeyValue("Symbol", "&")]
		And,
		[KeyValue("Name", "or")]
		[KeyValue("Symbol", "|")]
		Or
	}

	/// <summary>
	/// Bit flags: None is 0 and SuppressSize is bit 0, value 1. A check should mask, as (opts &amp;
	/// SuppressSize) != 0, because other bits may be set alongside it.
	/// </summary>
	[Flags]
	internal enum QueryFormatOptions {
		None = 0,
		SuppressSize = (1 << 0)
	}
}

namespace Ralvero.Common.Data {
	/// <summary>
	/// Each callback payload has an Action form and a Func form. The out on TResult makes the Func
	/// forms covariant, so a SkinCancelableProgressFunc&lt;string&gt; can be assigned where a
	/// SkinCancelableProgressFunc&lt;object&gt; is expected, but not one returning a value type
	/// such as int.
	/// </summary>
	public delegate void SkinCancelableProgressAction(SkinCancelableProgressArgs args);
	public delegate TResult SkinCancelableProgressFunc<out TResult>(SkinCancelableProgressArgs args);

	public delegate void SkinDisposeAction(DisposableManager mng);
	public delegate TResult SkinDisposeFunc<out TResult>(DisposableManager mng);

	public delegate void SkinLogAction(SkinLogArgs args);
	public delegate TResult SkinLogFunc<out TResult>(SkinLogArgs args);

	public delegate void SkinProgressAction(SkinProgressArgs args);
	public delegate TResult SkinProgressFunc<out TResult>(SkinProgressArgs args);

	public delegate void SkinRetryAction(int count);
	public delegate TResult SkinRetryFunc<out TResult>(int count);
}

namespace Ralvero.Common.Data {
	/// <summary>
	/// Left starts at 3, which gives Left 3 and Right 4, the numbers Left and Right carry in Way3H,
	/// Way4, Way5, Way8 and Way9. The later members run on from there, Center 5 to Relative 8, so
	/// Center here does not equal the Center 0 of Way3H, Way5 or Way9.
	/// </summary>
	public enum Way2H {
		Left = 3,
		Right,
		// Members the callers name (issue «Ralvero.Common UI builds»)
		Center,
		RightOut,
		TopRight,
		Relative
	}

	/// <summary>
	/// Top 1 and Bottom 2 match Top and Bottom in Way3V, Way4, Way5, Way8 and Way9, which leaves 0
	/// for the Center that the centered enums add.
	/// </summary>
	public enum Way2V {
		Top = 1,
		Bottom
	}

	public enum Way3H {
		Center = 0,
		Left = 3,
		Right
	}

	public enum Way3V {
		Center = 0,
		Top,
		Bottom
	}

	/// <summary>
	/// Up and Down share 1 and 2 with Top and Bottom, so parsing either spelling yields the same
	/// value. ToString on 1 or 2 may print either name, because Enum does not promise which
	/// duplicate name it picks.
	/// </summary>
	public enum Way4 {
		Top = 1,
		Bottom,
		Left,
		Right,
		// Members the callers name (issue «Ralvero.Common UI builds»)
		/// <summary>Another spelling of Top</summary>
		Up = Top,
		/// <summary>Another spelling of Bottom</summary>
		Down = Bottom
	}

	public enum Way5 {
		Center = 0,
		Top,
		Bottom,
		Left,
		Right
	}

	/// <summary>
	/// The corners follow the four sides, TopLeft 5 to BottomRight 8. Way9 keeps every one of these
	/// numbers and adds Center 0, so a Way8 value cast to Way9 keeps its meaning.
	/// </summary>
	public enum Way8 {
		Top = 1,
		Bottom,
		Left,
		Right,
		TopLeft,
		TopRight,
		BottomLeft,
		BottomRight
	}

	public enum Way9 {
		Center = 0,
		Top,
		Bottom,
		Left,
		Right,
		TopLeft,
		TopRight,
		BottomLeft,
		BottomRight
	}
}

namespace Ralvero.Common.Device {
	/// <summary>
	/// The explicit 0 start plus implicit increments fixes NodeAddrInfoRequest 0, NodeAddrInfoReply
	/// 1, Normal 2 and ErrInfo 3. Inserting a member shifts every number after it.
	/// </summary>
	internal enum FinsTcpCommand {
		NodeAddrInfoRequest = 0,
		NodeAddrInfoReply,
		Normal,
		ErrInfo
	}

	public enum AioInMethod {
		SingleEnd,
		Differential
	}

	public enum AioRangeType {
		PM10 = 0,
		PM5,
		P10,
		P5
	}

	internal delegate void CancelCompleteHandler(int wTransID);

	public enum CntPhase {
		One,
		Two,
		GateControl
	}

	internal enum CodeSet {
		CodeA,
		CodeB
	}

	/// <summary>
	/// Each number equals the major version, VER_10 1 to VER_30 3, with 0 for none, so ordered
	/// comparisons such as ver &gt;= VER_20 hold.
	/// </summary>
	internal enum DEF_OPCDA {
		VER_NONE = 0,
		VER_10 = 1,
		VER_20 = 2,
		VER_30 = 3
	}

	internal delegate void DataChangeHandler(int iClientHd);

	internal enum DioDebugInMode {
		Manual,
		Blink,
		OutSync,
		InSync,
		Toggle
	}

	/// <summary>
	/// Rise and Fall are separate bits, so Rise | Fall, value 3, means both edges. Off is another
	/// name for None, value 0. A test like (mode &amp; Rise) != 0 is true for both 1 and 3.
	/// </summary>
	[Flags]
	public enum DioInterruptMode {
		None = 0,
		Rise = 1,
		Fall = 2,
		Off = None
	}

	public delegate void HookKeyEventHandler(object sender, HookKeyEventArg e);

	public interface IOpcAdr {
		string Tag { get; }
		int ClientHandle { get; }
		bool CanWrite { get; }
		bool IgnoreLog { get; }
		string Name { get; }
		string FullName { get; }
	}

	public interface IPlcAdr {
		string PlcKey { get; }
		PlcDevice Device { get; }
		int No { get; }
		bool CanWrite { get; }
		string Name { get; }
		string Key { get; }
		string FullName { get; }
		int Length { get; }
		int LastNo { get; }
	}

	/// <summary>
	/// BeginAdr and LastAdr bound the block and Length counts it. Contains takes a plain address
	/// number rather than an address object.
	/// </summary>
	public interface IPlcAdrBlock<TDeviceAdr, TDeviceValue> where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue> {
		TDeviceAdr BeginAdr { get; }
		TDeviceAdr LastAdr { get; }
		int Length { get; }
		string PlcKey { get; }
		PlcDevice Device { get; }

		bool Contains(int adrNo);
		IEnumerable<IPlcAdr<TDeviceAdr, TDeviceValue>> Adrs { get; }
	}

	/// <summary>
	/// ToBlock defaults count to 1, so a call with no argument asks for a block holding just this
	/// address.
	/// </summary>
	public interface IPlcAdr<TDeviceAdr, TDeviceValue> : IPlcAdr where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue> {
		List<TDeviceAdr> GetDeviceAdrs();
		IPlcAdr<TDeviceAdr, TDeviceValue> Offset(int offset);
		IPlcAdr<TDeviceAdr, TDeviceValue> Next();
		IPlcAdr<TDeviceAdr, TDeviceValue> Prev();
		string GetValueStr(List<TDeviceValue> values);
		IPlcAdrBlock<TDeviceAdr, TDeviceValue> ToBlock(int count = 1);

		bool IsSameBlock(IPlcAdr<TDeviceAdr, TDeviceValue> adr2, int maxGap);
	}

	/// <summary>
	/// TAdr names the implementing type itself through the self-referential constraint. Offset,
	/// Next and Prev are redeclared with new so they return this richer interface. Because new
	/// hides rather than overrides, an implementation must supply both versions, one of them
	/// usually explicit, and a caller holding only the base interface reaches the base version.
	/// </summary>
	public interface IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> : IPlcAdr<TDeviceAdr, TDeviceValue>, IPlcAdr where TAdr : IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue> {
		new IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> Offset(int offset);
		new IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> Next();
		new IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> Prev();
		/// <summary>
		/// This overload sits beside the inherited GetValueStr(List&lt;TDeviceValue&gt;).
		/// GetDeviceValue and GetRealValue convert between one real value and the device-level
		/// list.
		/// </summary>
		string GetValueStr(TValue value);
		List<TDeviceValue> GetDeviceValue(TValue value);
		TValue GetRealValue(List<TDeviceValue> values);
	}

	public enum MotorEncType {
		Multiplier1 = 0,
		Multiplier2,
		Multiplier4,
		Ud,
		NotUse
	}

	public enum MotorInterpolationType {
		None = 0,
		Linear1,
		Linear2,
		Arc
	}

	public enum MotorLimitType {
		Alarm = 0,
		PlusLimit,
		MinusLimit,
		OrgLimit,
		SdLimit
	}

	public enum MotorMotionType {
		None = 0,
		Ptp,
		Jog
	}

	/// <summary>
	/// Numbers 0 to 8 are explicit, and each member sets exactly one of IsStop, IsMove and IsWait
	/// to true. Stop is the only stopped state. The two constant-speed states and the accelerating
	/// and decelerating states are moving. The sync, ERC timer, direction timer and INP states are
	/// waiting.
	/// </summary>
	public enum MotorPulseStatusType {
		[KeyValue("Name", "パルス出力停止中")]
		[KeyValue("IsStop", true)]
		[KeyValue("IsMove", false)]
		[KeyValue("IsWait", false)]
		Stop = 0,

		[KeyValue("Name", "開始速度 定速動作中")]
		[KeyValue("IsStop", false)]
		[KeyValue("IsMove", true)]
		[KeyValue("IsWait", false)]
		FlConstantSpeedMove = 1,

		[KeyValue("Name", "目標速度 定速動作中")]
		[KeyValue("IsStop", false)]
		[KeyValue("IsMove", true)]
		[KeyValue("IsWait", false)]
		FhConstantSpeedMove = 2,

		[KeyValue("Name", "同期スタート待ち")]
		[KeyValue("IsStop", false)]
		[KeyValue("IsMove", false)]
		[KeyValue("IsWait", true)]
		SyncStartWait = 3,

		[KeyValue("Name", "ERCタイマ完了待ち")]
		[KeyValue("IsStop", false)]
		[KeyValue("IsMove", false)]
		[KeyValue("IsWait", true)]
		ErcTimerWait = 4,

		[KeyValue("Name", "方向変化タイマ完了待ち")]
		[KeyValue("IsStop", false)]
		[KeyValue("IsMove", false)]
		[KeyValue("IsWait", true)]
		DirChangeTimerWait = 5,

		[KeyValue("Name", "加速動作中")]
		[KeyValue("IsStop", false)]
		[KeyValue("IsMove", true)]
		[KeyValue("IsWait", false)]
		AccelMove = 6,

		[KeyValue("Name", "減速動作中")]
		[KeyValue("IsStop", false)]
		[KeyValue("IsMove", true)]
		[KeyValue("IsWait", false)]
		DecelMove = 7,

		[KeyValue("Name", "INP入力待ち状態")]
		[KeyValue("IsStop", false)]
		[KeyValue("IsMove", false)]
		[KeyValue("IsWait", true)]
		InpWait = 8
	}

	/// <summary>
	/// Values run 0 to 7 and then jump to Finish at 255. Any number from 8 to 254 cast to this type
	/// is an unnamed value: Enum.IsDefined returns false for it and ToString prints its digits.
	/// </summary>
	public enum MotorStopStatusType {
		[KeyValue("Name", "動作中")]
		Move = 0,

		[KeyValue("Name", "停止コマンド")]
		StopCommand = 1,

		[KeyValue("Name", "減速停止コマンド")]
		StopDecCommand = 2,

		[KeyValue("Name", "他軸停止")]
		OtherAxisStop = 3,

		[KeyValue("Name", "アラーム信号")]
		AlarmOn = 4,

		[KeyValue("Name", "+リミット信号")]
		PlusLimitOn = 5,

		[KeyValue("Name", "-リミット信号")]
		MinusLimitOn = 6,

		[KeyValue("Name", "SD信号")]
		SdOn = 7,

		[KeyValue("Name", "動作関数終了")]
		Finish = 255
	}

	public delegate void NotifyInterruptProc(short bit, DioInterruptMode mode);

	/// <summary>
	/// Only Manual and Sync mark IsWave false; the six others, Square through Dc, mark it true.
	/// </summary>
	internal enum PlcDebugValueMode {
		[KeyValue("IsWave", false)]
		Manual,

		[KeyValue("IsWave", false)]
		Sync,

		[KeyValue("IsWave", true)]
		Square,

		[KeyValue("IsWave", true)]
		Sine,

		[KeyValue("IsWave", true)]
		Csv,

		[KeyValue("IsWave", true)]
		Triangle,

		[KeyValue("IsWave", true)]
		Pattern,

		[KeyValue("IsWave", true)]
		Dc
	}

	/// <summary>
	/// The timestamps use the FILETIME struct declared in OpcRcw.Da below.
	/// </summary>
	internal delegate void ReadCompleteHandler(int wTransID, int iItemCount, int[] iClientHds, object[] vValues, OpcRcw.Da.FILETIME[] ftTimeStamps, short[] wQualities, int[] pErrors);

	public enum SysmacCpuType {
		[KeyValue("Name", "SYSMAC-CJ/CS/CP")]
		CjCsCp,

		[KeyValue("Name", "SYSMAC-CV")]
		Cv
	}

	internal delegate void WriteCompleteHandler(int wTransID, int iItemCount, int[] iClientHds, int[] pErrors);
}

namespace Ralvero.Common.UI {
	/// <summary>
	/// Only Horizon has an explicit 0, so Vertical is 1, LeftAlign 2 and None 3. Adding a member
	/// anywhere but the end renumbers every member that follows.
	/// </summary>
	public enum BoolBoxStyle {
		Horizon = 0,
		Vertical,
		LeftAlign,
		// Members the callers name (issue «Ralvero.Common UI builds»)
		None,
		RadioButton,
		RadioBox,
		OnOffSwitch,
		Radio,
		Check,
		Select,
		Combo,
		Switch,
		Normal,
		X0,
		Button,
		Label,
		Light,
		Primal,
		IndicatorSingle,
		ChoicePanel,
		Arrow,
		OneLabel,
		LargeLabelStyle,
		Transparent,
		White,
		CheckBox,
		OnOff,
		Back,
		ThreeBallsOption,
		Style2,
		DressUpRadioButton,
		SwitchColor,
		SelectButton,
		Buttons,
		Default
	}

	public enum BoolViewIcon {
		GrayLed,
		GreenLed,
		RedLed,
		BlueLed,
		YellowLed
	}

	public enum ButtonStyle {
		Reflection,
		Gradation,
		// Members the callers name (issue «Ralvero.Common UI builds»)
		Normal,
		Default,
		RoundedAll,
		Secondary,
		ルック1,
		FillAlways,
		Button,
		Plain,
		Order,
		SingleButton,
		OriginalPress,
		ButtonColor,
		Style1,
		Custom,
		UnderlineOver,
		BackgroundDrawing,
		None,
		StyleA,
		Standard,
		RalveroStyle,
		X0,
		CustomImage,
		ControlStyle,
		HalfBrightness,
		Logo,
		Style7,
		Image,
		Bitmap,
		Text,
		Flat,
		Red,
		R1,
		FlatScaled,
		Primal,
		BorderLine,
		Ellipse,
		NoShadow,
		Unset0,
		Tile,
		/// <summary>Another spelling of Image</summary>
		Imege = Image,
		White,
		Pattern,
		Color,
		ImageButton,
		ButtonGeneric,
		_1,
		Back,
		Default1,
		Single,
		Accented,
		Fixed,
		PrimaryImage,
		Attention,
		Origin,
		Primary,
		BlueDefault,
		Type0,
		DisabledImage,
		Monochromize,
		PictureButton,
		Gradient,
		Blue,
		StandardBlue,
		Design
	}

	public enum CaptionStyle {
		Line,
		Bar,
		UnderLine,
		// Members the callers name (issue «Ralvero.Common UI builds»)
		Normal,
		Float,
		Style2,
		Small,
		/// <summary>Another spelling of UnderLine</summary>
		Underline = UnderLine,
		Angle,
		DarkBgWhiteFe,
		Header,
		X2,
		X0,
		カラー,
		Sub,
		Style1,
		Custom,
		Label1,
		HorizLine,
		Default,
		Large,
		Space,
		Text,
		Blue,
		Orange,
		ColorMainLarge,
		Back,
		Default1,
		First,
		Horizontal,
		Center,
		Box,
		SemiDark,
		Resource,
		Standard,
		TitleBackColor
	}

	public enum DataGridViewMouseOverCellStyleTarget {
		None,
		Cell,
		Row,
		Column,
		ColumnAndRow,
		// Members the callers name (issue «Ralvero.Common UI builds»)
		Default,
		Normal,
		CellValue,
		Both,
		NotSpecified,
		/// <summary>Another spelling of None</summary>
		none = None,
		Auto,
		Undefined,
		All,
		AlternatingRow,
		RowCell,
		Current,
		MouseOverCell,
		EntireColumn,
		Unknown,
		Custom,
		MouseOver,
		Selected,
		ColumnHeader
	}

	/// <summary>
	/// The bits are the Win32 OFN_ values of the common open and save dialogs, from ReadOnly 0x1 to
	/// ForceShowHidden 0x10000000, so a combined uint has the same meaning as the native flags.
	/// Bits 24, 26 and 27 have no member.
	/// </summary>
	[Flags()]
	public enum FileDialogFlags : uint {
		None = 0U,
		ReadOnly = 1U,
		OverWritePrompt = 2U,
		HideReadOnly = 4U,
		NoChangeDir = 8U,
		ShowHelp = 16U,
		EnableHook = 32U,
		EnableTemplate = 64U,
		EnableTemplateHandle = 128U,
		NoValidate = 256U,
		AllowMultiSelect = 512U,
		ExtensionDifferent = 1024U,
		PathMustExist = 2048U,
		FileMustExist = 4096U,
		CreatePrompt = 8192U,
		ShareAware = 16384U,
		NoReadOnlyReturn = 32768U,
		NoTestFileCreate = 65536U,
		NoNetworkButton = 131072U,
		NoLongNames = 262144U,
		Explorer = 524288U,
		NoDereferenceLinks = 1048576U,
		LongNames = 2097152U,
		EnableIncludeNotify = 4194304U,
		EnableSizing = 8388608U,
		DontAddToRecent = 33554432U,
		ForceShowHidden = 268435456U
	}

	/// <summary>
	/// ComVisible(true) exposes this interface to COM, so an unmanaged caller can invoke these
	/// handlers. Markers and buttons arrive as plain object, and mouse buttons as an int.
	/// </summary>
	[ComVisible(true)]
	public interface IMapControlInteractable {
		// マーカーの位置が変更された場合の処理を定義
		void OnMarkerPositionChanged(object innerMarker, double latitude, double longitude);

		// マーカーがクリックされた場合の処理を定義
		void OnMarkerClick(object innerMarker);

		// マーカーがダブルクリックされた場合の処理を定義
		void OnMarkerDoubleClick(object innerMarker);

		// マーカーでMouseDownされたとき
		void OnMarkerMouseDown(object innerMarker, int button);

		// マーカーのドラッグ操作が始まったときに呼ばれる
		void OnMarkerDragStart(object innerMarker);

		// マーカードラッグ操作が終わったときに呼ばれる
		void OnMarkerDragEnd(object innerMarker);

		// ボタンがクリックされた場合の処理を定義
		void OnButtonClick(object innerButton);
	}

	public interface IMsgBoxForm {
		void ClickFirstButton();
	}

	public interface IPrintSeq {
		void Execute();
		PrintDocument Document { get; }
	}

	internal interface ITraceEventSender {
		event Action<string> Notify;

		void Start();
		void Stop();
	}

	/// <summary>
	/// Implicit numbering gives HorizonFill 0, Left 1, Top 2, LeftSmall 3, Center 4 and Right 5.
	/// Horizontal is Right + 2, which is 7, so 6 has no name. Default then takes 8 and Middle 9,
	/// while Vertical reuses Top's 2.
	/// </summary>
	public enum LegendItemAlignment {
		HorizonFill = 0,
		Left,
		Top,
		LeftSmall,
		// Members the callers name (issue «Ralvero.Common UI builds»)
		Center,
		Right,
		Horizontal = Right + 2,
		Default,
		Middle,
		// the items one under another, as Top lays them
		Vertical = Top
	}

	public enum LinerPanelHorizontalDock {
		Left = 0,
		Right,
		Fill,
		Center,
		// Members the callers name (issue «Ralvero.Common UI builds»)
		None,
		FillWithMargins,
		Client,
		Scrollable,
		left_grow,
		WrapContents,
		Negative,
		Tail,
		Rest,
		Middle,
		Filled,
		Remained,
		FillRight,
		TakeTight,
		Normal,
		CenterInCell,
		Near,
		Cocrete,
		LeftContentsRight,
		Expand,
		Absolute,
		Layout,
		LeftOrTop
	}

	public enum LinerPanelVerticalDock {
		Top = 0,
		Bottom,
		Fill,
		Center,
		// Members the callers name (issue «Ralvero.Common UI builds»)
		Middle,
		Stretch,
		Unscrollable,
		/// <summary>Another spelling of Top</summary>
		top = Top,
		Filling,
		Negative,
		WrapParent,
		Rest,
		StretchMiddle,
		None,
		Filled,
		FillBottom,
		TakeTightTop,
		Head,
		MiddleInCell,
		Far,
		Left,
		Fit,
		CenterContents,
		ContentsFill,
		Layout,
		Half,
		Fix
	}

	/// <summary>
	/// Bits 0 to 5 match MovablePtStyle bit for bit, so those shapes keep their meaning when a
	/// value is cast between the two enums. The fill shapes take bits 6 to 8 and Grip takes bit 9,
	/// value 512. Cross (3) and ShortCross (48) are combinations, not bits of their own.
	/// </summary>
	[Flags]
	public enum MovableFrameStyle {
		None = 0,
		VLine = (1 << 0),
		HLine = (1 << 1),
		Circle = (1 << 2),
		Square = (1 << 3),
		ShortVLine = (1 << 4),
		ShortHLine = (1 << 5),
		FillCircle = (1 << 6),
		FillSquare = (1 << 7),
		FillGrip = (1 << 8),
		Cross = VLine | HLine,
		ShortCross = ShortVLine | ShortHLine,
		// Members the callers name (issue «Ralvero.Common UI builds»): Help is a button; Question and
		// Critical pick the icon, CancelDefault gives Cancel the focus; Ok, OkCancel, YesOrNo and 閉じる are other spellings
		Grip = (1 << 9)
	}

	public enum MovableItemTextAlign {
		TopLeft = 0,
		MiddleCenter,
		TopLeftInner
	}

	[Flags]
	public enum MovablePtStyle {
		None = 0,
		VLine = (1 << 0),
		HLine = (1 << 1),
		Circle = (1 << 2),
		Square = (1 << 3),
		ShortVLine = (1 << 4),
		ShortHLine = (1 << 5),
		Cross = (VLine | HLine),
		ShortCross = (ShortVLine | ShortHLine)
	}

	/// <summary>
	/// Each button is one bit, so a combination lists several buttons; YesNoCancel is 32 | 64 | 2 =
	/// 98.
	/// </summary>
	[Flags]
	public enum MsgBoxButtons {
		None = 0,
		OK = (1 << 0),
		Cancel = (1 << 1),
		Abort = (1 << 2),
		Retry = (1 << 3),
		Ignore = (1 << 4),
		Yes = (1 << 5),
		No = (1 << 6),
		Reboot = (1 << 7),
		Shutdown = (1 << 8),
		Close = (1 << 9),
		Continue = (1 << 10),
		OKCancel = OK | Cancel,
		AbortRetry = Abort | Retry,
		AbortRetryIgnore = Abort | Retry | Ignore,
		YesNoCancel = Yes | No | Cancel,
		YesNo = Yes | No,
		RetryCancel = Retry | Cancel,
		RebootShutdown = Reboot | Shutdown,
		// Members the callers name (issue «Ralvero.Common UI builds»): Help is a button; Question and
		// Critical pick the icon, CancelDefault gives Cancel the focus; Ok, OkCancel, YesOrNo and 閉じる are other spellings
		Help = (1 << 11),
		/// <summary>
		/// These options take bits 12 to 14 in the same value as the buttons, so one value can
		/// carry both; QuestionOkCancel is 4096 | 1 | 2 = 4099.
		/// </summary>
		Question = (1 << 12),
		Critical = (1 << 13),
		CancelDefault = (1 << 14),
		Ok = OK,
		OkCancel = OKCancel,
		YesOrNo = YesNo,
		閉じる = Close,
		/// <summary>
		/// OkNg is OK | No, which is 65. LeftRetryRightCancel equals RetryCancel at 10, so code
		/// that reads the value back cannot tell those two names apart.
		/// </summary>
		OkNg = OK | No,
		YesNoHelp = Yes | No | Help,
		LeftRetryRightCancel = Retry | Cancel,
		QuestionOkCancel = Question | OK | Cancel
	}

	/// <summary>
	/// Takes a window handle, a message, two parameters and returns a pointer-sized result. A
	/// delegate instance handed to native code must stay referenced while native code may still
	/// call it, or the garbage collector can reclaim it.
	/// </summary>
	internal delegate IntPtr OfnHookProc(IntPtr hWnd, ushort msg, int wParam, int lParam);

	/// <summary>
	/// Blocks 0, Continuous 1 and Marquee 2 have the same numbers as the WinForms ProgressBarStyle
	/// members; Squares 3 has no counterpart there.
	/// </summary>
	public enum ProgressFormBarStyle {
		Blocks = 0,
		Continuous,
		Marquee,
		Squares
	}

	/// <summary>
	/// The numbers are the browser-emulation codes read for a hosted WebBrowser control. 7000
	/// selects IE7 mode, 11000 selects IE11 while honoring the page's DOCTYPE, and 11001 forces
	/// IE11 edge mode regardless of it. IE11Force is the same 11001.
	/// </summary>
	public enum WebBrowserRenderingMode : int {
		// IE 7
		IE7 = 7000,
		// IE 11
		IE11 = 11000,
		IE11Edge = 11001,
		IE11Force = IE11Edge
	}
}

namespace Ralvero.Common.Wpf {
	public delegate void DataGridCellDoubleClickEventHandler(object sender, DataGridCellDoubleClickEventArgs e);

	public enum OverlapEffectZoomType {
		None,
		Up,
		Down
	}
}

namespace JetBrains.Annotations {
	public enum AssertionConditionType {
		IS_TRUE = 0,
		IS_FALSE = 1,
		IS_NULL = 2,
		IS_NOT_NULL = 3
	}

	/// <summary>
	/// UpdatedContent is 6: the ModifyExistingContent bit 2 plus bit 4, which has no name of its
	/// own. A test for ModifyExistingContent is therefore also true for UpdatedContent.
	/// </summary>
	[Flags]
	public enum CollectionAccessType {
		None = 0,
		Read = 1,
		ModifyExistingContent = 2,
		UpdatedContent = 6
	}

	/// <summary>
	/// Default is 7, the union of Access, Assign and InstantiatedWithFixedConstructorSignature;
	/// InstantiatedNoFixedConstructorSignature, 8, lies outside it.
	/// </summary>
	[Flags]
	public enum ImplicitUseKindFlags {
		Default = 7,
		Access = 1,
		Assign = 2,
		InstantiatedWithFixedConstructorSignature = 4,
		InstantiatedNoFixedConstructorSignature = 8
	}

	/// <summary>
	/// Default and Itself are both 1, and WithMembers is 3, which is Itself | Members.
	/// </summary>
	[Flags]
	public enum ImplicitUseTargetFlags {
		Default = 1,
		Itself = 1,
		Members = 2,
		WithMembers = 3
	}
}

namespace OpcRcw.Comn {
	[ComImport()]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("B196B286-BAB4-101A-B69C-00AA00341D07")]
	[TypeIdentifier()]
	public interface IConnectionPoint {
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Advise([In()] [MarshalAs(UnmanagedType.IUnknown)] object pUnkSink, out int pdwCookie);
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Unadvise([In()] int dwCookie);
	}

	[ComImport()]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("B196B284-BAB4-101A-B69C-00AA00341D07")]
	[TypeIdentifier()]
	public interface IConnectionPointContainer {
		[MethodImpl(MethodImplOptions.InternalCall)]
		void FindConnectionPoint([In()] ref Guid riid, [MarshalAs(UnmanagedType.Interface)] out IConnectionPoint ppCP);
	}

	[Guid("0002E000-0000-0000-C000-000000000046")]
	[ComImport()]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[TypeIdentifier()]
	public interface IEnumGUID {
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Next([In()] int celt, [Out()] [MarshalAs(UnmanagedType.LPArray, ArraySubType = UnmanagedType.Struct)] Guid[] rgelt, out int pceltFetched);
	}

	[ComImport()]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("F31DFDE2-07B6-11D2-B2D8-0060083BA1FB")]
	[TypeIdentifier()]
	public interface IOPCCommon {
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetClientName([In()] [MarshalAs(UnmanagedType.LPWStr)] string szName);
	}

	[ComImport()]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("13486D50-4821-11D2-A494-3CB306C10000")]
	[TypeIdentifier()]
	public interface IOPCServerList {
		/// <summary>
		/// SizeParamIndex ties each GUID array's length to the count before it: cImplemented for
		/// rgcatidImpl and cRequired for rgcatidReq. Each count must therefore match its array's
		/// length.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void EnumClassesOfCategories([In()] int cImplemented, [In()] [MarshalAs(UnmanagedType.LPArray, ArraySubType = UnmanagedType.Struct, SizeParamIndex = 0)] Guid[] rgcatidImpl, [In()] int cRequired, [In()] [MarshalAs(UnmanagedType.LPArray, ArraySubType = UnmanagedType.Struct, SizeParamIndex = 2)] Guid[] rgcatidReq, [MarshalAs(UnmanagedType.Interface)] out IEnumGUID ppenumClsid);
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetClassDetails([In()] ref Guid clsid, [MarshalAs(UnmanagedType.LPWStr)] out string ppszProgID, [MarshalAs(UnmanagedType.LPWStr)] out string ppszUserType);
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CLSIDFromProgID([In()] [MarshalAs(UnmanagedType.LPWStr)] string szProgId, out Guid clsid);
	}
}

namespace OpcRcw.Da {
	/// <summary>
	/// The two halves form one 64-bit count of 100-nanosecond intervals since 1601 UTC. Combine
	/// them as ((long)dwHighDateTime &lt;&lt; 32) | (uint)dwLowDateTime, because a low half above
	/// int.MaxValue arrives negative and would sign-extend over the high half. For example, high 1
	/// and low -1 give 8589934591.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, Pack = 4)]
	[TypeIdentifier("3b540b51-0378-4551-adcc-ea9b104302bf", "OpcRcw.Da.FILETIME")]
	public struct FILETIME {
		public int dwLowDateTime;
		public int dwHighDateTime;
	}

	[ComImport()]
	[Guid("39C13A71-011E-11D0-9675-0020AFD8ADB3")]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[TypeIdentifier()]
	public interface IOPCAsyncIO2 {
		/// <summary>
		/// SizeParamIndex = 0 ties phServer's length to dwCount. The errors come back as a raw
		/// IntPtr rather than a marshaled array, so the caller reads the dwCount error codes from
		/// it itself.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Read([In()] int dwCount, [In()] [MarshalAs(UnmanagedType.LPArray, SizeParamIndex = 0)] int[] phServer, [In()] int dwTransactionID, out int pdwCancelID, out IntPtr ppErrors);
		/// <summary>
		/// ArraySubType Struct marshals each object in pItemValues as a VARIANT. Both arrays are
		/// sized by dwCount.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Write([In()] int dwCount, [In()] [MarshalAs(UnmanagedType.LPArray, SizeParamIndex = 0)] int[] phServer, [In()] [MarshalAs(UnmanagedType.LPArray, ArraySubType = UnmanagedType.Struct, SizeParamIndex = 0)] object[] pItemValues, [In()] int dwTransactionID, out int pdwCancelID, out IntPtr ppErrors);
	}

	/// <summary>
	/// COM interop does not lay out inherited members in a derived interface's vtable, so this
	/// interface redeclares Read and Write, and these declarations hide the base ones.
	/// </summary>
	[ComImport()]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("0967B97B-36EF-423E-B6F8-6BFF1E40D39D")]
	[TypeIdentifier()]
	public interface IOPCAsyncIO3 : IOPCAsyncIO2 {
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Read([In()] int dwCount, [In()] [MarshalAs(UnmanagedType.LPArray, SizeParamIndex = 0)] int[] phServer, [In()] int dwTransactionID, out int pdwCancelID, out IntPtr ppErrors);
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Write([In()] int dwCount, [In()] [MarshalAs(UnmanagedType.LPArray, SizeParamIndex = 0)] int[] phServer, [In()] [MarshalAs(UnmanagedType.LPArray, ArraySubType = UnmanagedType.Struct, SizeParamIndex = 0)] object[] pItemValues, [In()] int dwTransactionID, out int pdwCancelID, out IntPtr ppErrors);
	}
}
