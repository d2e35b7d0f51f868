using Ralvero.Common;
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio
{
    /// <summary>
    /// 加工条件
    /// </summary>
    public class CuttingCondition : IComparable
    {
        /// <summary>
        /// 制御する内容のカラム名
        /// </summary>
        public enum Column
        {
            #region command
            /// <summary>
            /// 工具番号
            /// </summary>
            ToolNo,
            /// <summary>
            /// 工具径
            /// </summary>
            ToolDiameter,
            /// <summary>
            /// カッタ数
            /// </summary>
            CutterCount,
            /// <summary>
            /// 突き出し長(参照指令)
            /// </summary>
            EjectionLength,
            /// <summary>
            /// セットL(参照指令)
            /// </summary>
            SetLength,
            /// <summary>
            /// 突き出し長/径
            /// </summary>
            EjectionPerDia,
            /// <summary>
            /// セットL/径
            /// </summary>
            SetLengthPerDia,
            /// <summary>
            /// 工具名称
            /// </summary>
            ToolName,
            /// <summary>
            /// カッタ形状
            /// </summary>
            CutterShape,
            /// <summary>
            /// 切れ刃粗さ
            /// </summary>
            CuttingRoughness,
            /// <summary>
            /// Ｒ
            /// </summary>
            NoseR,
            /// <summary>
            /// 加工部位
            /// </summary>
            ProcessingSite,
            /// <summary>
            /// 寿命時間
            /// </summary>
            LifeTime,
            /// <summary>
            /// 寿命回数
            /// </summary>
            LifeCount,
            /// <summary>
            /// メーカー名
            /// </summary>
            MakerName,
            /// <summary>
            /// メーカー型番
            /// </summary>
            ToolModelNo,
            /// <summary>
            /// バランス等級
            /// </summary>
            BalanceStep,
            /// <summary>
            /// ビット突き出し長
            /// </summary>
            BiteEjectionLength,
            /// <summary>
            /// アーバー径
            /// </summary>
            ArborDia,
            /// <summary>
            /// セット/径
            /// </summary>
            SetPerArborDia,
            /// <summary>
            /// カッタヘッド・ボディ数量
            /// </summary>
            CutterHeadBodyNum,
            /// <summary>
            /// ホルダ・アーバー数量
            /// </summary>
            HolderArborNum,
            /// <summary>
            /// リード(1回転の移動量)
            /// </summary>
            Pitch,

            #region 下記項目をCuttingConditionに記録するように追加

            /// <summary>
            /// 工具材質(参照指令)
            /// </summary>
            ToolMaterial,
            /// <summary>
            /// クーラント穴(参照指令)
            /// </summary>
            CoolantHole,
            /// <summary>
            /// スルーストッパ(参照指令)
            /// </summary>
            ThroughStop,
            /// <summary>
            /// ステップ数(参照指令)
            /// </summary>
            StepCount,
            /// <summary>
            /// 単刃・多刃溝(参照指令)
            /// </summary>
            Single_MultiGroove,
            /// <summary>
            /// 外周溝(参照指令)
            /// </summary>
            OuterGroove,
            /// <summary>
            /// Tap工具形式(参照指令)
            /// </summary>
            TapToolFormat,
            /// <summary>
            /// Tap加工形式(参照指令)
            /// </summary>
            TapProcessFormat,
            /// <summary>
            /// テーパー有無(忘れてました)
            /// </summary>
            TaperExist,
            /// <summary>
            /// メートル呼び径(忘れてました)
            /// </summary>
            Nominal,
            /// <summary>
            /// 不完全ねじ部完了深さ(参照指令)
            /// </summary>
            IncompleteDepth,
            /// <summary>
            /// 座グリ深さ(参照指令)
            /// </summary>
            CounterboreDepth,
            /// <summary>
            /// 被膜の種類(参照指令)
            /// </summary>
            CoatingType,
            /// <summary>
            /// 最大切り込み深さ(忘れてました)
            /// </summary>
            MaximumDepthCutPossible,
            /// <summary>
            /// チップコーナ数(参照指令)
            /// </summary>
            ChipCornerNumber,
            /// <summary>
            /// 前逃げ角(参照指令)
            /// </summary>
            FrontRake,
            /// <summary>
            /// 二番逃げ角(参照指令)
            /// </summary>
            ClearanceAngle,
            /// <summary>
            /// 刃部形状(参照指令)
            /// </summary>
            ShankShape,
            /// <summary>
            /// 副切刃角(参照指令)
            /// </summary>
            SideCuttingEdgeAngle,
            /// <summary>
            /// 先角(忘れてました)
            /// </summary>
            TipAngle,
            /// <summary>
            /// 溝部長さ(忘れてました)
            /// </summary>
            GrooveLength,
            /// <summary>
            /// ねじれ角(忘れてました)
            /// </summary>
            TorsionAngle,
            /// <summary>
            /// ステップ移動量(参照指令)
            /// </summary>
            StepDistance,
            /// <summary>
            /// 振動制御機能有無(参照指令)
            /// </summary>
            VibrationControlExist,
            /// <summary>
            /// アキシャルすくい角(忘れてました)
            /// </summary>
            AxialRake,
            /// <summary>
            /// ラジアルすくい角(参照指令)
            /// </summary>
            RadialRake,
            /// <summary>
            /// 逃げ角(忘れてました)
            /// </summary>
            BladeExcl,
            /// <summary>
            /// 不等リード(参照指令)
            /// </summary>
            IrregularPitch,
            /// <summary>
            /// 底(上面)のすくい角(忘れてました)
            /// </summary>
            Recap,
            /// <summary>
            /// 刃幅(参照指令)
            /// </summary>
            BladeWidth,
            /// <summary>
            /// ホルダ先端～刃先長さ(忘れてました)
            /// </summary>
            UnderheadLength,
            /// <summary>
            /// スクエアDかボールDか(忘れてました)
            /// </summary>
            SquareOrBall,
            /// <summary>
            /// 下穴径(参照指令)
            /// </summary>
            PreparedHoleDia,
            /// <summary>
            /// タッパ使用の有無(忘れてました)
            /// </summary>
            TapperUse,
            /// <summary>
            /// タップペースト使用の有無(忘れてました)
            /// </summary>
            TapPasteUse,
            /// <summary>
            /// 真円度(忘れてました)
            /// </summary>
            HoleAccuracy,
            /// <summary>
            /// 刃数(忘れてました)
            /// </summary>
            MultiBlade,
            /// <summary>
            /// 刃先第一逃げ角(参照指令)
            /// </summary>
            FrontRakeBottom,
            /// <summary>
            /// 刃長さ(忘れてました)
            /// </summary>
            BladeLengthDepth,
            /// <summary>
            /// 径の中途～底の刃長さ(忘れてました)
            /// </summary>
            BladeLengthDia,

            /// <summary>
            /// 工具名称詳細(参照指令)
            /// </summary>
            ToolNameDetails,
            /// <summary>
            /// 工具軸回転速度(セミブロック指令[S])
            /// </summary>
            ToolAxisRev,
            /// <summary>
            /// 切込み量(径)(忘れてました)
            /// </summary>
            CuttingDepthAe,
            /// <summary>
            /// 加工タイプ(プログラムブロック情報、または切削条件検索用加工名称から自動判断)
            /// </summary>
            ProcessingType,
            /// <summary>
            /// 被削材軸回転速度(セミブロック指令[S])
            /// </summary>
            WorkAxisRev,
            /// <summary>
            /// スピンドル指令速度(セミブロック指令[F])
            /// </summary>
            CutRate,
            /// <summary>
            /// フィードレート(指令速度[E])
            /// </summary>
            FeedRate,
            /// <summary>
            /// フィードレート(丸[D])(忘れてました)
            /// </summary>
            RoundFeedRate,
            /// <summary>
            /// カッタフィードレート(fz)(参照指令)
            /// </summary>
            CutterFeedRate,
            /// <summary>
            /// 切込み量（軸)(忘れてました)
            /// </summary>
            CuttingDepthAp,
            /// <summary>
            /// 潤滑油の有無(G95かG99)(G99=有 G95=無 ドライ or ミスト)
            /// </summary>
            LubricationPresence,
            /// <summary>
            /// 平均抵抗(忘れてました)
            /// </summary>
            AverageResistance,
            /// <summary>
            /// 除去レート(忘れてました)
            /// </summary>
            MaterialRemovalRate,

            /// <summary>
            /// 加工箇所(忘れてました)
            /// </summary>
            MachiningSpot,
            /// <summary>
            /// 切削方向(参照指令)
            /// </summary>
            CuttingDirection,
            /// <summary>
            /// 切削幅(忘れてました)
            /// </summary>
            CuttingWidth,
            /// <summary>
            /// 給油方法(忘れてました)
            /// </summary>
            LubricationMethod,

            /// <summary>
            /// 主プログラム名(プログラムブロック情報から設定)
            /// </summary>
            MainPrgName,
            /// <summary>
            /// サブプログラム名(プログラムブロック情報から設定)
            /// </summary>
            SubPrgName,
            /// <summary>
            /// 加工名称(プログラムブロック情報から設定)
            /// </summary>
            ProcessName,
            /// <summary>
            /// NC、シーケンス行位置
            /// </summary>
            PrgRow,
            /// <summary>
            ///最大加工径
            /// </summary>
            MaxProcessingDiameter,
            /// <summary>
            ///最小加工径
            /// </summary>
            MinProcessingDiameter,
            /// <summary>
            ///切削長さ(忘れてました)
            /// </summary>
            CuttingLength,
            /// <summary>
            ///潤滑油種類(忘れてました)
            /// </summary>
            LubricantType,
            /// <summary>
            /// 負荷平準化ターゲット(忘れてました)
            /// </summary>
            LoadEqualizeTarget,
            /// <summary>
            /// 送り速度オーバーライド(忘れてました)
            /// </summary>
            FeedOverride,
            /// <summary>
            /// 主軸速度オーバーライド(忘れてました)
            /// </summary>
            MainAxisOverride,
            /// <summary>
            /// 切削時間(忘れてました)
            /// </summary>
            CutTime,
            /// <summary>
            /// 輪切り/荒切削・中仕上・仕上切削検索用(プログラムブロック情報から設定)
            /// </summary>
            ContouringPresence,
            /// <summary>
            /// 切削距離(属性からの検索用)
            /// </summary>
            CutLength,
            /// <summary>
            /// Ｇ４残留時間(忘れてました)
            /// </summary>
            Dwell,
            /// <summary>
            /// 工具摩耗速度(忘れてました)
            /// </summary>
            ToolWearSpeed,
            #endregion




            #endregion
            #region search
            /// <summary>
            /// 加工開始日時
            /// </summary>
            ProcessBeginDate,

            /// <summary>
            /// 設備ID
            /// </summary>
            McId,

            /// <summary>
            /// 国
            /// </summary>
            Country,

            /// <summary>
            /// 会社
            /// </summary>
            Company,

            /// <summary>
            /// 工場
            /// </summary>
            Factory,

            /// <summary>
            /// 棟
            /// </summary>
            Building,

            /// <summary>
            /// ライン名称
            /// </summary>
            LineName,

            /// <summary>
            /// 設備名称
            /// </summary>
            EquipmentName,

            #region inf
            /// <summary>
            /// 設備型式名
            /// </summary>
            EquipmentType,

            /// <summary>
            /// 主軸モータ電源容量(忘れてました)
            /// </summary>
            MainAxisMotorPower,

            /// <summary>
            /// 主軸形状(忘れてました)
            /// </summary>
            MainAxisType,

            /// <summary>
            /// 刃物台形式(忘れてました)
            /// </summary>
            HolderType,

            /// <summary>
            /// テーブルサイズ（寸法）(忘れてました)
            /// </summary>
            TableSize,

            /// <summary>
            /// チャック寸法(忘れてました)
            /// </summary>
            ChuckSize,

            /// <summary>
            /// チャック形状(忘れてました)
            /// </summary>
            ChuckType,

            /// <summary>
            /// カテゴリーコード
            /// </summary>
            CategoryCode,

            /// <summary>
            /// 機械機種記号
            /// </summary>
            LineCode,

            /// <summary>
            /// 機械生誕地(忘れてました)
            /// </summary>
            MechanicalOrigin,

            /// <summary>
            /// メーカー名(忘れてました)
            /// </summary>
            EquipmentManufacturer,

            /// <summary>
            /// 最高工具軸回転速度(忘れてました)
            /// </summary>
            MaxAxisRev,

            /// <summary>
            /// 最高送り切削速度(忘れてました)
            /// </summary>
            MaxFeedRate,

            /// <summary>
            /// 経過年数(忘れてました)
            /// </summary>
            ElapsedYears,

            /// <summary>
            /// クランプ方式(忘れてました)
            /// </summary>
            ClampType,

            /// <summary>
            /// テーブル仕様(忘れてました)
            /// </summary>
            TableFormat,

            /// <summary>
            /// ATC最大工具長(忘れてました)
            /// </summary>
            ATCMaxToolLength,

            /// <summary>
            /// ATC最大工具径(忘れてました)
            /// </summary>
            ATCMaxToolDiameter,

            /// <summary>
            /// ATC最大工具重量(忘れてました)
            /// </summary>
            ATCToolWeight,

            /// <summary>
            /// NC装置(忘れてました)
            /// </summary>
            NCUnit,

            /// <summary>
            /// 被削材材質(忘れてました)
            /// </summary>
            Material,

            /// <summary>
            /// 熱処理記号(忘れてました)
            /// </summary>
            HeatTreatmentSymbol,
            #endregion

            #region command
            /// <summary>
            /// 被削材名称(忘れてました)
            /// </summary>
            WorkPartsName,

            /// <summary>
            /// 被削材部品コード(忘れてました)
            /// </summary>
            WorkPartsNo,

            /// <summary>
            /// 被削材の長さ(忘れてました)
            /// </summary>
            WorkLength,

            /// <summary>
            /// 被削材の径(忘れてました)
            /// </summary>
            WorkDiameter,

            /// <summary>
            /// 被削材の長さ/径
            /// </summary>
            WorkLengthPerDia,

            /// <summary>
            /// 被削材の幅(忘れてました)
            /// </summary>
            WorkHeight,

            /// <summary>
            /// ブリネル硬さ(忘れてました)
            /// </summary>
            BrinellHardness,

            /// <summary>
            /// ロックウェル硬さ(忘れてました)
            /// </summary>
            RockwellHardness,

            /// <summary>
            /// 製品質量(忘れてました)
            /// </summary>
            PartsWeight,

            /// <summary>
            /// 切り代(忘れてました)
            /// </summary>
            DimensionalTolerance,

            /// <summary>
            /// 被削材の重量(忘れてました)
            /// </summary>
            WorkMaterialWeight,

            /// <summary>
            /// 加工記号(忘れてました)
            /// </summary>
            ProcessingSymbol,

            /// <summary>
            /// 同時取数(忘れてました)
            /// </summary>
            SimultaneousNumber,

            /// <summary>
            /// 製品名(忘れてました)
            /// </summary>
            ProductName,

            /// <summary>
            /// 部品名(忘れてました)
            /// </summary>
            ComponentName,

            /// <summary>
            /// 更新日(登録データの更新日を表す)
            /// </summary>
            UpdateDate,

            /// <summary>
            /// 被削材ID
            /// </summary>
            WorkId,

            /// <summary>
            /// 工具ID
            /// </summary>
            ToolId,

            /// <summary>
            /// 測定工具軸回転速度(忘れてました)
            /// </summary>
            MeasToolRev,

            /// <summary>
            /// 測定被削材軸回転速度(忘れてました)
            /// </summary>
            MeasWorkRev,

            /// <summary>
            /// 測定切削速度(忘れてました)
            /// </summary>
            MeasCutRate,

            /// <summary>
            /// 測定送り速度(忘れてました)
            /// </summary>
            MeasFeedRate,

            /// <summary>
            /// 測定送り丸速度(忘れてました)
            /// </summary>
            MeasRoundFeedRate,

            /// <summary>
            /// 測定カッタフィード速度(忘れてました)
            /// </summary>
            MeasCutterFeedRate,

            /// <summary>
            /// G96/G97指令ブロック(見出し)番号(忘れてました)
            /// </summary>
            G9697,

            /// <summary>
            /// 主軸速度指令道具変数名
            /// </summary>
            ModalS,

            /// <summary>
            /// S値(rpm)
            /// </summary>
            SRpm,

            /// <summary>
            /// S値(m/min)
            /// </summary>
            SMPerMin,
            
            /// <summary>
            /// G94/G95指令ブロック(見出し)番号(忘れてました)
            /// </summary>
            G9495,

            /// <summary>
            /// 送り速度指令道具変数名
            /// </summary>
            ModalF,

            /// <summary>
            /// F値(mm/min)
            /// </summary>
            FMmMin,

            /// <summary>
            /// F値(mm/rev)
            /// </summary>
            FMmRev,

            /// <summary>
            /// 属性
            /// </summary>
            DataAttributeStr
            #endregion
            #endregion
        }

        /// <summary>
        /// default constructor
        /// </summary>
        public CuttingCondition()
        {
            // The record starts with no keys at all. The indexer returns an empty string for any
            // column until one is set.
            Record = new Dictionary<Column, string>();
        }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="record">cutting condition list</param>
        public CuttingCondition(Dictionary<Column, string> record)
        {
            // The caller's dictionary is stored as is, not copied. Later changes through either
            // reference affect both.
            Record = record;
        }

        /// <summary>
        /// 加工条件リスト
        /// </summary>
        public Dictionary<Column, string> Record { get; set; }

        /// <summary>
        /// get/set normal record
        /// </summary>
        /// <param name="key">key of indexer</param>
        /// <returns>record value</returns>
        public string this[Column key]
        {
            get
            {
                // A missing column reads as an empty string rather than throwing
                // KeyNotFoundException. Callers cannot tell an unset column from one set to empty.
                if (Record.ContainsKey(key))
                {
                    return Record[key];
                }

                return string.Empty;
            }

            set
            {
                // The setter adds the key if absent and overwrites it otherwise. Setting null
                // stores null, which the getter then returns as is.
                Record[key] = value;
            }
        }

        /// <summary>
        /// get process name by WorkPartsNo, ProcessName, SubPrgName
        /// </summary>
        public string ProcessIdentificationName
        {
            get
            {
                string processName = "";
                string workPartsNo = "";
                string subPrgName = "";

                if (Record.ContainsKey(Column.ProcessName))
                {
                    processName = Record[Column.ProcessName];
                }

                if (Record.ContainsKey(Column.WorkPartsNo))
                {
                    workPartsNo = Record[Column.WorkPartsNo];
                }

                if (Record.ContainsKey(Column.SubPrgName))
                {
                    subPrgName = Record[Column.SubPrgName];
                }

                // When either the part number or the process name is present, the two are joined
                // with no separator. For example, "W01" and "Rough" give "W01Rough". Only when
                // both are empty does the subprogram name serve as the identifier.
                if (processName.IsNullOrEmpty().Not() || workPartsNo.IsNullOrEmpty().Not())
                {
                    return workPartsNo + processName;
                }
                else
                {
                    // The subprogram name is empty when it too is missing, so the result is never
                    // null when the columns hold non-null values.
                    return subPrgName;
                }
            }
        }

        /// <summary>
        /// compare by ProcessBeginDate, SubPrgName, PrgRow
        /// </summary>
        /// <param name="obj"></param>
        /// <returns></returns>
        public int CompareTo(object obj)
        {
            // A null argument is rejected here, unlike the usual IComparable rule that every
            // instance sorts after null.
            if (obj == null)
            {
                throw new ArgumentNullException();
            }

            // A non-null object that is not a CuttingCondition leaves another null, and the
            // indexer calls below then throw NullReferenceException rather than ArgumentException.
            CuttingCondition another = obj as CuttingCondition;

            // 比較による優先度を高くされたい順に記述します
            if (this[Column.ProcessBeginDate] != another[Column.ProcessBeginDate])
            {
                // Start times are compared as ordinal-culture strings. Chronological order holds
                // only while every record writes ProcessBeginDate in one fixed-width,
                // most-significant-first format. A missing date is an empty string and sorts
                // first.
                return string.Compare(this[Column.ProcessBeginDate], another[Column.ProcessBeginDate]);
            }
            else if (this[Column.SubPrgName] != another[Column.SubPrgName])
            {
                // Records with equal start times group by subprogram name. Only when both keys
                // match does the program row decide.
                return string.Compare(this[Column.SubPrgName], another[Column.SubPrgName]);
            }

            // PrgRow is parsed as a number, not compared as a string, so row 10 sorts after row 9.
            // A missing or unparsable row counts as -1 and sorts before every real row.
            var col = new ColumnInfo<int?>(false);
            int thisCount = col.StrToValue(this[Column.PrgRow]) ?? -1;
            int anotherCount = col.StrToValue(another[Column.PrgRow]) ?? -1;
            // Subtraction gives the sign the sort needs. Row numbers of any practical size stay
            // well inside int range, so the difference does not overflow.
            return thisCount - anotherCount;
        }

        /// <summary>
        /// 負荷、距離、時間の決められたデータに対して集計を行う
        /// </summary>
        /// <param name="baseData">询问条件数据</param>
        /// <param name="aggDatas">根据询问条件检索出的数据</param>
        /// <returns>集计后的条件数据</returns>
        public static CuttingCondition AggregateData(CuttingCondition baseData, List<CuttingCondition> aggDatas)
        {
            // A new instance is filled here, so baseData and aggDatas are never modified. baseData
            // must not be null, and aggDatas must not be null or contain null.
            var dispAggData = new CuttingCondition();
            // Every field of the base record is copied first, so the summary keeps the base
            // record's tool, workpiece and machine values. Only the aggregate columns are replaced
            // afterwards.
            dispAggData.CopyFrom(baseData);
            // The aggregate columns are cleared after the copy so that base values never leak into
            // the totals. The loop below overwrites them anyway, which also covers columns the
            // base record lacked.
            dispAggData.ClearAggData();

            // This list holds only the four columns accepted by IsAggClm. Every other column keeps
            // the copied base value.
            var buff = ColumnMixin.GetAll()
                .Where(x => x.IsAggClm())
                .ToList();

            // 集計可能データは、負荷、距離、時間のみ
            foreach (CuttingCondition.Column column in buff)
            {
                // 集計値を取得
                string value = AggValue(aggDatas, column);

                // 表示用集計データに保存
                dispAggData.Record[column] = value;
            }

            return dispAggData;
        }

        /// <summary>
        /// 集計を行う
        /// </summary>
        /// <param name="aggDatas">集計対象データ</param>
        /// <param name="type">集計するカラム</param>
        /// <returns>集計後の値</returns>
        private static string AggValue(List<CuttingCondition> aggDatas, CuttingCondition.Column type)
        {
            // With no records to aggregate, the loop never runs and the column stays empty rather
            // than "0".
            string result = "";

            // メソッド名だと分かりずらいので、ここで最大値、合計を計算します。
            foreach (var aggdata in aggDatas)
            {
                // An empty result parses through ToDbl, so the first record starts from that
                // value. For example, loads 3.5 and 2 give "3.5" for AverageResistance. Cutting
                // times 3.5 and 2 give "5.5".
                double resultDbl = result.ToDbl();
                // A record lacking the column reads as an empty string through the indexer, and it
                // is added or compared like any other value.
                double targetDbl = aggdata[type].ToDbl();

                // 平均抵抗の場合は、最大値を取り出す
                if (type.Equals(Column.AverageResistance))
                {
                    // AverageResistance keeps the largest value rather than a total, since summing
                    // resistance across blocks has no meaning. Every other aggregate column is a
                    // time or a distance and is summed.
                    result = System.Math.Max(resultDbl, targetDbl).ToString();
                }
                else
                {
                    // 時間や移動量は足し算
                    result = (resultDbl + targetDbl).ToString();
                }
            }

            // The total is written back as text with the current culture's ToString. Readers must
            // parse it with the same culture that ToDbl expects.
            return result;
        }

        /// <summary>
        /// 指定の集計データを削除する
        /// </summary>
        public void ClearAggData()
        {
            // Keys are snapshotted with ToList because writing into the dictionary while
            // enumerating Keys would throw. Only keys already present are blanked, and no absent
            // aggregate column is added.
            foreach (CuttingCondition.Column aggClm in Record.Keys.ToList())
            {
                if (aggClm.IsAggClm().Not())
                {
                    continue;
                }

                // Clearing writes an empty string rather than removing the key, so the column
                // still exists and reads back as empty through the indexer.
                Record[aggClm] = string.Empty;
            }
        }

        /// <summary>
        /// データをコピーする
        /// </summary>
        /// <param name="baseData">コピー元</param>
        public void CopyFrom(CuttingCondition baseData)
        {
            // Existing keys in this record are overwritten and keys only this record has are kept,
            // so this is a merge, not a replacement. The strings are shared, and the dictionaries
            // stay separate.
            foreach (CuttingCondition.Column clm in baseData.Record.Keys.ToList())
            {
                this.Record[clm] = baseData.Record[clm];
            }
        }
    }

    /// <summary>
    /// CuttingCondition.Columnの便利関数を定義したクラス
    /// </summary>
    public static class ColumnMixin
    {
        /// <summary>
        /// 取得可能なCuttingCondition.Columnをすべて取得する
        /// </summary>
        /// <returns>取得可能なCuttingCondition.Column</returns>
        public static List<CuttingCondition.Column> GetAll()
        {
            // The order follows the enum's numeric values, which is declaration order. Inserting
            // members in the middle of Column changes both the order and the underlying numbers.
            return Enum.GetValues(typeof(CuttingCondition.Column))
                .Cast<CuttingCondition.Column>()
                .ToList();
        }

        public static List<CuttingCondition.Column> GetUsedList()
        {
            var list = GetAll();
            // Both columns are dropped from the usable list. Remove does nothing if a member is
            // absent, so renaming one of them would silently stop it being excluded.
            list.Remove(CuttingCondition.Column.BiteEjectionLength);    // ビット突き出し長
            list.Remove(CuttingCondition.Column.DataAttributeStr);      // 属性
            return list;
        }

        /// <summary>
        /// 集計用CuttingCondition.Columnか
        /// </summary>
        /// <param name="type">集計用か知りたいCuttingCondition.Column</param>
        /// <returns>集計用か</returns>
        public static bool IsAggClm(this CuttingCondition.Column type)
        {
            // This is the single list of aggregate columns. AggregateData, AggValue and
            // ClearAggData all depend on it, and AggValue only gives AverageResistance special
            // handling.
            return type.EqualsAny
                (
                    CuttingCondition.Column.AverageResistance,
                    CuttingCondition.Column.CuttingLength,
                    CuttingCondition.Column.CutLength,
                    CuttingCondition.Column.CutTime
                );
        }

    }

}
