// *************************************************************
// AzureSQLにデータを登録する際のオブジェクトモデルクラス
// *************************************************************
using System;

namespace GalleVio.AzureDb
{
	/// <summary>
	/// 加工条件データ（切削加工設備想定）
	/// </summary>
	public class CuttingCondition : IMessageData, GalleVio.AzureDb.Plugin.ICuttingCondition
	{
		/// <summary>
		/// Marked obsolete so new code gets a warning; the parameterless form stays public so
		/// serializers and object initializers can still build instances.
		/// </summary>
		[Obsolete]
		public CuttingCondition()
		{
		}

		/// <summary>
		/// メッセージタイプ
		/// </summary>
		public MessageType MessageType => MessageType.CuttingCondition;

		/// <summary>
		/// 設備ID
		/// </summary>
		public string McId
		{
			get; set;
		}

		/// <summary>
		/// 国
		/// </summary>
		public string Country
		{
			get; set;
		}

		/// <summary>
		/// 会社
		/// </summary>
		public string Company
		{
			get; set;
		}

		/// <summary>
		/// 工場
		/// </summary>
		public string Factory
		{
			get; set;
		}

		/// <summary>
		/// 建屋
		/// </summary>
		public string Building
		{
			get; set;
		}

		/// <summary>
		/// ライン
		/// </summary>
		public string LineName
		{
			get; set;
		}

		/// <summary>
		/// 設備
		/// </summary>
		public string EquipmentName
		{
			get; set;
		}

		/// <summary>
		/// 具体的な機種名
		/// </summary>
		public string EquipmentType
		{
			get; set;
		}

		#region 非推奨プロパティ
		/// <summary>
		/// Sets every obsolete property to null so they carry no value when the object is sent; a
		/// serializer that drops null members will then omit them entirely.
		/// </summary>
		public void DeleteOldProperties()
		{
			// Only the members listed here are cleared; an obsolete property added later must also
			// be added to this list, or it keeps its value.
			this.EjectionLength = null;
			this.EjectionPerDia = null;
			this.CutterShape = null;
			this.ProcessingSite = null;
			this.BalanceStep = null;
			this.BiteEjectionLength = null;
			this.ArborDia = null;
			this.SetPerArborDia = null;
			this.Pitch = null;
			this.ToolMaterial = null;
			this.CoolantHole = null;
			this.ThroughStop = null;
			this.StepCount = null;
			this.SingleMultiGroove = null;
			this.OuterGroove = null;
			this.TapToolFormat = null;
			this.TapProcessFormat = null;
			this.TaperExist = null;
			this.Nominal = null;
			this.IncompleteDepth = null;
			this.CounterboreDepth = null;
			// CoatingType and other int? or bool? fields become null, not zero or false, so
			// "unset" stays distinct from a real zero.
			this.CoatingType = null;
			this.MaximumDepthCutPossible = null;
			this.ChipCornerNumber = null;
			this.FrontRake = null;
			this.ClearanceAngle = null;
			this.ShankShape = null;
			this.SideCuttingEdgeAngle = null;
			this.TipAngle = null;
			this.GrooveLength = null;
			this.TorsionAngle = null;
			this.StepDistance = null;
			this.VibrationControlExist = null;
			this.AxialRake = null;
			this.RadialRake = null;
			this.BladeExcl = null;
			this.IrregularPitch = null;
			this.Recap = null;
			this.BladeWidth = null;
			this.UnderheadLength = null;
			this.SquareOrBall = null;
			this.PreparedHoleDia = null;
			this.TapperUse = null;
			this.TapPasteUse = null;
			this.HoleAccuracy = null;
			this.MultiBlade = null;
			this.FrontRakeBottom = null;
			this.BladeLengthDepth = null;
			this.BladeLengthDia = null;
			this.ProcessingType = null;
			this.MachiningSpot = null;
			this.CuttingDirection = null;
			this.CuttingWidth = null;
			this.LubricationMethod = null;
			this.LubricantType = null;
			this.LoadEqualizeTarget = null;
			this.ContouringPresence = null;
			this.Dwell = null;
			this.ToolWearSpeed = null;
			this.MainAxisMotorPower = null;
			this.MainAxisType = null;
			this.HolderType = null;
			this.TableSize = null;
			this.ChuckSize = null;
			this.ChuckType = null;
			this.CategoryCode = null;
			this.LineCode = null;
			this.MechanicalOrigin = null;
			this.EquipmentManufacturer = null;
			this.ElapsedYears = null;
			this.ClampType = null;
			this.TableFormat = null;
			this.ATCMaxToolLength = null;
			this.ATCMaxToolDiameter = null;
			this.ATCToolWeight = null;
			this.WorkLength = null;
			this.WorkDiameter = null;
			this.WorkLengthPerDia = null;
			this.WorkHeight = null;
			this.BrinellHardness = null;
			this.RockwellHardness = null;
			this.PartsWeight = null;
			this.DimensionalTolerance = null;
			this.WorkMaterialWeight = null;
			this.ProcessingSymbol = null;
			this.SimultaneousNumber = null;
			this.ProductName = null;
			this.ComponentName = null;
		}

		/// <summary>
		/// 主軸モータ出力
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? MainAxisMotorPower
		{
			get;
			set;
		}

		/// <summary>
		/// 主軸タイプ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string MainAxisType
		{
			get;
			set;
		}

		/// <summary>
		/// 使用する工具ホルダの型式名
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string HolderType
		{
			get;
			set;
		}

		/// <summary>
		/// テーブルサイズ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? TableSize
		{
			get;
			set;
		}

		/// <summary>
		/// チャックの寸法幅
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? ChuckSize
		{
			get;
			set;
		}

		/// <summary>
		/// チャックの型式名
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string ChuckType
		{
			get;
			set;
		}

		/// <summary>
		/// 設備機種コード
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string CategoryCode
		{
			get;
			set;
		}

		/// <summary>
		/// ラインコード
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string LineCode
		{
			get;
			set;
		}

		/// <summary>
		/// 設備の発生工程
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string MechanicalOrigin
		{
			get;
			set;
		}

		/// <summary>
		/// 設備メーカー
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string EquipmentManufacturer
		{
			get;
			set;
		}

		/// <summary>
		/// 最大主軸回転数
		/// </summary>
		public double? MaxAxisRev
		{
			// Non-obsolete machine limit, so DeleteOldProperties leaves it untouched even though
			// it sits inside the obsolete region.
			get;
			set;
		}

		/// <summary>
		/// 最大送り速度
		/// </summary>
		public double? MaxFeedRate
		{
			get;
			set;
		}

		/// <summary>
		/// 経過年数
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? ElapsedYears
		{
			get;
			set;
		}
		/// <summary>
		/// チャック、クランプ型式
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string ClampType
		{
			get;
			set;
		}
		/// <summary>
		/// テーブル型式
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string TableFormat
		{
			get;
			set;
		}
		/// <summary>
		/// ＡＴＣ最大工具長
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? ATCMaxToolLength
		{
			get;
			set;
		}
		/// <summary>
		/// ＡＴＣ最大工具径
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? ATCMaxToolDiameter
		{
			get;
			set;
		}
		/// <summary>
		/// ＡＴＣ最大工具重量
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? ATCToolWeight
		{
			get;
			set;
		}

		/// <summary>
		/// NC装置
		/// </summary>
		public string NCUnit
		{
			// Kept current despite its position among obsolete members; DeleteOldProperties never
			// clears it.
			get;
			set;
		}

		/// <summary>
		/// 工具軸回転速度
		/// </summary>
		public double? ToolAxisRev
		{
			// Nullable, so a missing reading is stored as null rather than as a zero speed.
			get;
			set;
		}

		/// <summary>
		/// 切削深さ
		/// </summary>
		public double? CuttingDepthAe
		{
			get;
			set;
		}

		/// <summary>
		/// 加工内容区分
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string ProcessingType
		{
			get;
			set;
		}

		/// <summary>
		/// ワーク軸回転速度
		/// </summary>
		public double? WorkAxisRev
		{
			get;
			set;
		}

		/// <summary>
		/// 切削送り（mm/min）
		/// </summary>
		public double? CutRate
		{
			// Commanded feed per minute; MeasCutRate holds the measured value in the same unit.
			get;
			set;
		}

		/// <summary>
		/// 送り量
		/// </summary>
		public double? FeedRate
		{
			get;
			set;
		}

		/// <summary>
		/// 切削送り（mm/rev）
		/// </summary>
		public double? RoundFeedRate
		{
			// Feed per revolution, so for the same cut CutRate equals RoundFeedRate times the
			// spindle speed; for example 0.2 mm/rev at 1000 rev/min gives 200 mm/min.
			get;
			set;
		}

		/// <summary>
		/// 送り量(mm/刃)
		/// </summary>
		public double? CutterFeedRate
		{
			// Feed per tooth: RoundFeedRate divided by CutterCount, e.g. 0.4 mm/rev with 4 teeth
			// gives 0.1 mm per tooth.
			get;
			set;
		}

		/// <summary>
		/// 切り込み量
		/// </summary>
		public double? CuttingDepthAp
		{
			get;
			set;
		}

		/// <summary>
		/// クーラント有無
		/// </summary>
		public bool? LubricationPresence
		{
			get;
			set;
		}

		/// <summary>
		/// 平均抵抗
		/// </summary>
		public double? AverageResistance
		{
			get;
			set;
		}

		/// <summary>
		/// 除去体積
		/// </summary>
		public double? MaterialRemovalRate
		{
			get;
			set;
		}

		/// <summary>
		/// 加工箇所
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string MachiningSpot
		{
			get;
			set;
		}

		/// <summary>
		/// 切削方向
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string CuttingDirection
		{
			get;
			set;
		}

		/// <summary>
		/// 切削幅
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? CuttingWidth
		{
			get;
			set;
		}

		/// <summary>
		/// 給油方法
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string LubricationMethod
		{
			get;
			set;
		}

		/// <summary>
		/// メインプログラム名
		/// </summary>
		public string MainPrgName
		{
			// Program, process and row identify where in the NC program this condition record was
			// taken.
			get; set;
		}

		/// <summary>
		/// サブプログラム名
		/// </summary>
		public string SubPrgName
		{
			get; set;
		}

		/// <summary>
		/// プロセス名
		/// </summary>
		public string ProcessName
		{
			get; set;
		}

		/// <summary>
		/// NC指令対象行
		/// </summary>
		public int? PrgRow
		{
			get; set;
		}

		/// <summary>
		/// 加工径最大値
		/// </summary>
		public double? ProcessingDiameterMax
		{
			get;
			set;
		}

		/// <summary>
		/// 加工径最小値
		/// </summary>
		public double? ProcessingDiameterMin
		{
			get;
			set;
		}

		/// <summary>
		/// 切削長
		/// </summary>
		public double? CuttingLength
		{
			get;
			set;
		}

		/// <summary>
		/// 潤滑剤系統
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string LubricantType
		{
			get;
			set;
		}

		/// <summary>
		/// 負荷平準化目標
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? LoadEqualizeTarget
		{
			get;
			set;
		}

		/// <summary>
		/// 実送りオーバーライド値
		/// </summary>
		public double? FeedOverride
		{
			get;
			set;
		}

		/// <summary>
		/// 主軸オーバーライド値
		/// </summary>
		public double? MainAxisOverride
		{
			get;
			set;
		}

		/// <summary>
		/// 切削時間
		/// </summary>
		public double? CutTime
		{
			get;
			set;
		}

		/// <summary>
		/// 輪郭線有無
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? ContouringPresence
		{
			get;
			set;
		}

		/// <summary>
		/// 切削距離
		/// </summary>
		public double? CutLength
		{
			get;
			set;
		}

		/// <summary>
		/// 滞留
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? Dwell
		{
			get;
			set;
		}

		/// <summary>
		/// 主材
		/// </summary>
		public string Material
		{
			get; set;
		}

		/// <summary>
		/// 熱処理記号
		/// </summary>
		public string HeatTreatmentSymbol
		{
			get; set;
		}

		/// <summary>
		/// ワーク名称
		/// </summary>
		public string WorkPartsName
		{
			get; set;
		}

		/// <summary>
		/// ワーク品番
		/// </summary>
		public string WorkPartsNo
		{
			get; set;
		}

		/// <summary>
		/// 製品長
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? WorkLength
		{
			get;
			set;
		}

		/// <summary>
		/// 製品外径
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? WorkDiameter
		{
			get;
			set;
		}

		/// <summary>
		/// 長さ/外径比
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? WorkLengthPerDia
		{
			get;
			set;
		}

		/// <summary>
		/// 高さ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? WorkHeight
		{
			get;
			set;
		}

		/// <summary>
		/// ブリネル硬さ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? BrinellHardness
		{
			get;
			set;
		}

		/// <summary>
		/// ロックウェル硬さ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? RockwellHardness
		{
			get;
			set;
		}

		/// <summary>
		/// 重量
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? PartsWeight
		{
			get;
			set;
		}

		/// <summary>
		/// 寸法公差幅
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? DimensionalTolerance
		{
			get;
			set;
		}

		/// <summary>
		/// ワーク重量
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? WorkMaterialWeight
		{
			get;
			set;
		}

		/// <summary>
		/// 加工シンボル
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string ProcessingSymbol
		{
			get; set;
		}

		/// <summary>
		/// 同時加工数
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? SimultaneousNumber
		{
			get;
			set;
		}

		/// <summary>
		/// 品物名区分
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string ProductName
		{
			get; set;
		}

		/// <summary>
		/// 部品名区分
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string ComponentName
		{
			get; set;
		}
		#endregion

		#region 工具基本情報

		/// <summary>
		/// 工具番号
		/// </summary>
		public int ToolNo
		{
			// Non-nullable, so a record built without a tool number carries 0 rather than null.
			get; set;
		}

		/// <summary>
		/// 工具径
		/// </summary>
		public double? ToolDiameter
		{
			get; set;
		}

		/// <summary>
		/// 刃数
		/// </summary>
		public int? CutterCount
		{
			get; set;
		}

		/// <summary>
		/// 突き出し長
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? EjectionLength
		{
			get; set;
		}

		/// <summary>
		/// セット長
		/// </summary>
		public double? SetLength
		{
			get; set;
		}

		/// <summary>
		/// 外径/突き出し比
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? EjectionPerDia
		{
			get; set;
		}

		/// <summary>
		/// 外径／突き出し比（使用外径／突出し長）
		/// </summary>
		public double? SetLengthPerDia
		{
			// Current replacement for the obsolete EjectionPerDia, which DeleteOldProperties
			// clears.
			get; set;
		}

		/// <summary>
		/// 工具名称
		/// </summary>
		public string ToolName
		{
			get; set;
		}

		/// <summary>
		/// カッタ形状
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? CutterShape
		{
			get; set;
		}

		/// <summary>
		/// 仕上げ面粗さ
		/// </summary>
		public int? CuttingRoughness
		{
			get; set;
		}

		/// <summary>
		/// コーナ際Ｒ
		/// </summary>
		public double? NoseR
		{
			get; set;
		}

		/// <summary>
		/// 加工箇所
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? ProcessingSite
		{
			get; set;
		}

		/// <summary>
		/// 使用寿命
		/// </summary>
		public int? LifeTime
		{
			get; set;
		}

		/// <summary>
		/// 使用寿命（カウント）
		/// </summary>
		public int? LifeCount
		{
			get; set;
		}

		/// <summary>
		/// 工具メーカ
		/// </summary>
		public string MakerName
		{
			get; set;
		}

		/// <summary>
		/// 工具型式名
		/// </summary>
		public string ToolModelNo
		{
			get; set;
		}

		/// <summary>
		/// のせ数
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? BalanceStep
		{
			get; set;
		}


		/// <summary>
		/// １歯１かみこみ突出し長
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? BiteEjectionLength
		{
			get; set;
		}

		/// <summary>
		/// アーバ径
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? ArborDia
		{
			get; set;
		}

		/// <summary>
		/// 外径／アーバ径
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? SetPerArborDia
		{
			get; set;
		}

		/// <summary>
		/// カッタボディ記号
		/// </summary>
		public string CutterHeadBodyNum
		{
			get; set;
		}

		/// <summary>
		/// ホルダ．アーバ記号
		/// </summary>
		public string HolderArborNum
		{
			get; set;
		}

		/// <summary>
		/// ピッチ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? Pitch
		{
			get; set;
		}

		/// <summary>
		/// 工具の材質
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string ToolMaterial
		{
			get; set;
		}

		/// <summary>
		/// 給油孔付き工具使用
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? CoolantHole
		{
			get; set;
		}

		/// <summary>
		/// 貫通止まり
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? ThroughStop
		{
			get; set;
		}

		/// <summary>
		/// 溝入れ段数
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? StepCount
		{
			get; set;
		}

		/// <summary>
		/// 単一群／複数群
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? SingleMultiGroove
		{
			get; set;
		}

		/// <summary>
		/// 穴基準／軸基準
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? OuterGroove
		{
			get; set;
		}

		/// <summary>
		/// タップ工具形状
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? TapToolFormat
		{
			get; set;
		}

		/// <summary>
		/// 加工チップ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? TapProcessFormat
		{
			get; set;
		}

		/// <summary>
		/// 有無（テーパー）
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? TaperExist
		{
			get; set;
		}

		/// <summary>
		/// 呼び径
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string Nominal
		{
			get; set;
		}

		/// <summary>
		/// 不完全ねじ長さ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? IncompleteDepth
		{
			get; set;
		}

		/// <summary>
		/// 座繰り幅
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? CounterboreDepth
		{
			get; set;
		}

		/// <summary>
		/// コーティング種別
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? CoatingType
		{
			get; set;
		}

		/// <summary>
		/// 最大切込深さ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? MaximumDepthCutPossible
		{
			get; set;
		}

		/// <summary>
		/// チップ角（コーナ数）
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? ChipCornerNumber
		{
			get; set;
		}

		/// <summary>
		/// すくい角
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? FrontRake
		{
			get; set;
		}

		/// <summary>
		/// 逃げ角
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? ClearanceAngle
		{
			get; set;
		}

		/// <summary>
		/// シャンク形状
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? ShankShape
		{
			get; set;
		}

		/// <summary>
		/// 副切れ刃角
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? SideCuttingEdgeAngle
		{
			get; set;
		}

		/// <summary>
		/// 先端角
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? TipAngle
		{
			get; set;
		}

		/// <summary>
		/// 溝長さ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? GrooveLength
		{
			get; set;
		}

		/// <summary>
		/// ねじれ角
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? TorsionAngle
		{
			get; set;
		}

		/// <summary>
		/// 切りくずの階段距離
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? StepDistance
		{
			get; set;
		}

		/// <summary>
		/// 有無（振動抑制）
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? VibrationControlExist
		{
			get; set;
		}

		/// <summary>
		/// アキシアルレーキ角
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? AxialRake
		{
			get; set;
		}

		/// <summary>
		/// ラジアルレーキ角
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? RadialRake
		{
			get; set;
		}

		/// <summary>
		/// 刃形不等
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public int? BladeExcl
		{
			get; set;
		}

		/// <summary>
		/// ピッチ不等
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? IrregularPitch
		{
			get; set;
		}

		/// <summary>
		/// 中高付き
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? Recap
		{
			get; set;
		}

		/// <summary>
		/// 刃幅
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? BladeWidth
		{
			get; set;
		}

		/// <summary>
		/// アンダーヘッド長
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? UnderheadLength
		{
			get; set;
		}

		/// <summary>
		/// スクウエア／ボール 区別
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string SquareOrBall
		{
			get; set;
		}

		/// <summary>
		/// 下穴径
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? PreparedHoleDia
		{
			get; set;
		}

		/// <summary>
		/// タッパー使用
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? TapperUse
		{
			get; set;
		}

		/// <summary>
		/// タップ糊使用
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public bool? TapPasteUse
		{
			get; set;
		}

		/// <summary>
		/// 穴精度
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? HoleAccuracy
		{
			get;
			set;
		}

		/// <summary>
		/// Ｗ刃／片刃
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public string MultiBlade
		{
			get;
			set;
		}

		/// <summary>
		/// 底付きすくい角
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? FrontRakeBottom
		{
			get;
			set;
		}

		/// <summary>
		/// 有効刃長深さ
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? BladeLengthDepth
		{
			get;
			set;
		}

		/// <summary>
		/// 有効刃長径
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? BladeLengthDia
		{
			get;
			set;
		}

		/// <summary>
		/// 工具名称詳細
		/// </summary>
		public string ToolNameDetails
		{
			get; set;
		}

		/// <summary>
		/// 工具寿命低下
		/// </summary>
		[Obsolete("Deprecated deleted")]
		public double? ToolWearSpeed
		{
			get; set;
		}

		#endregion

		#region トランスファーで設定される

		/// <summary>
		/// 更新日時
		/// </summary>
		public DateTime UpdateDate
		{
			// DateTime, not nullable, so an unset value is DateTime.MinValue rather than null.
			get; set;
		}

		/// <summary>
		/// プロセスの開始時間
		/// </summary>
		public DateTime ProcessBeginDate
		{
			// Like UpdateDate, reads as DateTime.MinValue when never assigned.
			get; set;
		}

		/// <summary>
		/// ワーク個体情報
		/// </summary>
		public string WorkId
		{
			get; set;
		}

		/// <summary>
		/// 工具個体情報
		/// </summary>
		public string ToolId
		{
			get; set;
		}

		/// <summary>
		/// ワーク回転速度
		/// </summary>
		public double? MeasWorkRev
		{
			// Meas* fields hold measured values next to the commanded values of the same name
			// without the prefix.
			get; set;
		}

		/// <summary>
		/// 工具回転速度
		/// </summary>
		public double? MeasToolRev
		{
			get; set;
		}

		/// <summary>
		/// 切削送り（mm/min）
		/// </summary>
		public double? MeasCutRate
		{
			get; set;
		}

		/// <summary>
		/// 送り量
		/// </summary>
		public double? MeasFeedRate
		{
			get; set;
		}

		/// <summary>
		/// 切削送り（mm/rev）
		/// </summary>
		public double? MeasRoundFeedRate
		{
			get; set;
		}

		/// <summary>
		/// 送り量（mm/刃）
		/// </summary>
		public double? MeasCutterFeedRate
		{
			get; set;
		}

		/// <summary>
		/// 回転数指令
		/// </summary>
		public double? ModalS
		{
			// Modal S and F are the values in effect at this point, as opposed to the measured
			// SRpm and FMmMin.
			get;
			set;
		}

		/// <summary>
		/// ワーク回転数（主軸回転）
		/// </summary>
		public double? SRpm
		{
			get;
			set;
		}

		/// <summary>
		/// 切削速度
		/// </summary>
		public double? SMPerMin
		{
			// Cutting speed derived from spindle speed and diameter; for example 1000 rev/min at
			// 50 mm diameter gives about 157 m/min.
			get;
			set;
		}

		/// <summary>
		/// 送り指令
		/// </summary>
		public double? ModalF
		{
			get;
			set;
		}

		/// <summary>
		/// 実送り速度（mm/min）
		/// </summary>
		public double? FMmMin
		{
			get;
			set;
		}

		/// <summary>
		/// 実送り量（mm/rev）
		/// </summary>
		public double? FMmRev
		{
			get;
			set;
		}

		#endregion

		#region 工技向け暫定データ

		/// <summary>
		/// G96相当指令/定速制御モード
		/// </summary>
		public string G9697 { get; set; } = "";

		/// <summary>
		/// G95/G94相当指令/毎回転送りモード
		/// </summary>
		public string G9495 { get; set; } = "";

		/// <summary>
		/// データ属性・加工方式
		///-1=条件値、正=加工方式、負=GM用データ属性
		/// </summary>
		public string DataAttributeStr { get; set; } = "-1";

		#endregion

	}
}
