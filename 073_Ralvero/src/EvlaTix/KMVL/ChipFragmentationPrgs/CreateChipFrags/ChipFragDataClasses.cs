using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using GalleVio.ChipFragmentationPrgs;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags
{
    /// <summary>
    /// チップフラグメンテーション用のGコード作成に必要な情報。
    /// </summary>
    public class ChipFragPrgConfig
    {
        /// <summary>
        /// ブロック番号。
        /// </summary>
        public int BlockNo { get; set; }

        /// <summary>
        /// 計算に使うG関数を含むブロック。
        /// </summary>
        public string GxxBlock { get; set; } = "";

        /// <summary>
        /// チップフラグメンテーション開始位置。
        /// </summary>
        public double Start { get; set; }

        /// <summary>
        /// チップフラグメンテーション終了の座標値。
        /// </summary>
        public double End { get; set; }

        /// <summary>
        /// X値。
        /// </summary>
        public double X { get; set; }

        /// <summary>
        /// 軸。
        /// </summary>
        public McAxisType Axis { get; set; }

        /// <summary>
        /// チップフラグメンテーション軸。
        /// </summary>
        public TargetAxis TargetAxis { get; set; }

        /// <summary>
        /// Filled from PrgCondition.SubEndFormat by CopyFromPrgCondition; none of the formatting
        /// methods here read it.
        /// </summary>
        public string EndFormat { get; set; } = "";

        /// <summary>
        /// プログラム名。
        /// </summary>
        public string PrgName { get; set; } = "";

        /// <summary>
        /// RPMの制御方式。
        /// </summary>
        public RotationType RpmControlMethod { get; set; }

        /// <summary>
        /// 送り速度の種類。
        /// </summary>
        public FeedUnitType FeedRateUnit { get; set; }

        /// <summary>
        /// X軸が半径値かどうか。
        /// </summary>
        public bool XPtIsRadius { get; set; }

        /// <summary>
        /// 値がマクロ変数かどうか。
        /// </summary>
        public bool ValueIsMcVar => StringMixIn.IsNullOrEmpty(ValueMcVar).Not();

        /// <summary>
        /// 値がマクロ変数の場合の変数名。
        /// </summary>
        public string ValueMcVar { get; set; } = "";

        /// <summary>
        /// 本体で登録されているG値。
        /// </summary>
        public List<float> ModalGList { get; set; } = new List<float>();

        /// <summary>
        /// 利用するブロックの変数情報。
        /// </summary>
        public List<McPrgBlockVariableInfo> BlockVarInfos { get; set; } = new List<McPrgBlockVariableInfo>();

        /// <summary>
        /// Per-axis start and end coordinates, held alongside the single-axis Start and End above.
        /// </summary>
        public Dictionary<McAxisType, double> Starts { get; set; } = new Dictionary<McAxisType, double>();

        public Dictionary<McAxisType, double> Ends { get; set; } = new Dictionary<McAxisType, double>();

        /// <summary>
        /// 回転速度。
        /// </summary>
        public double S { get; set; }

        /// <summary>
        /// 最大回転速度。
        /// </summary>
        public double MaxS { get; set; }

        /// <summary>
        /// 送り速度。
        /// </summary>
        public double F { get; set; }

        /// <summary>
        /// 開始日時。
        /// </summary>
        public DateTime PrgBeginDate { get; set; } = default(DateTime);

        /// <summary>
        /// 終了日時。
        /// </summary>
        public DateTime PrgEndDate { get; set; } = default(DateTime);

        /// <summary>
        /// True when a macro variable name is set for S, in which case GetSStr outputs that name
        /// instead of the number.
        /// </summary>
        public bool SIsMcVar => StringMixIn.IsNullOrEmpty(SMcVar).Not();

        /// <summary>
        /// True when a macro variable name is set for F, in which case GetFStr outputs that name
        /// instead of the number.
        /// </summary>
        public bool FIsMcVar => StringMixIn.IsNullOrEmpty(FMcVar).Not();

        /// <summary>
        /// True when any of End, S or F is given by a macro variable.
        /// </summary>
        public bool HasMcVarValue => ValueIsMcVar || SIsMcVar || FIsMcVar;

        /// <summary>
        /// Sを10で割って出力する場合はtrue。
        /// </summary>
        public bool OMIs10 { get; set; } = false;

        public string SMcVar { get; set; } = "";

        public string FMcVar { get; set; } = "";

        /// <summary>
        /// 固定サイクルの対象かどうか。
        /// </summary>
        public bool TargetIsFixedCycle
            => CalcPrgSeq.GxxStrMatch(this.GxxBlock, 73f)
            || CalcPrgSeq.GxxStrMatch(this.GxxBlock, 81f)
            || CalcPrgSeq.GxxStrMatch(this.GxxBlock, 83f);

        /// <summary>
        /// A block matching G73, G81 or G83 fragments along X in every case; otherwise the axis
        /// comes from TargetAxis.
        /// </summary>
        public ChipFragAxisType GetChipFragAxis()
        {
            if (TargetIsFixedCycle)
            {
                return ChipFragAxisType.X;
            }

            return TargetAxis.GetChipFragAxis();
        }

        /// <summary>
        /// Returns End as dotted NC text, or the macro variable name when ValueMcVar is set.
        /// </summary>
        public string GetEndStr()
        {
            if (ValueIsMcVar == false)
            {
                return NcValueHelper.GetDotString(End);
            }
            return ValueMcVar;
        }

        /// <summary>
        /// Unlike S, F is written without any scaling; FMcVar replaces the number when set.
        /// </summary>
        public string GetFStr()
        {
            double f = F;

            if (FIsMcVar == false)
            {
                return NcValueHelper.GetDotString(f);
            }

            return FMcVar;
        }

        /// <summary>
        /// Iを文字列でかえします。
        /// </summary>
        public string IStr => NcValueHelper.GetDotString(I);

        /// <summary>
        /// Kを文字列で返します。
        /// </summary>
        public string KStr => NcValueHelper.GetDotString(K);

        /// <summary>
        /// Qを文字列で返します。
        /// </summary>
        public string QStr => NcValueHelper.GetDotString(DivisionCount);

        /// <summary>
        /// With OMIs10 set, S is divided by 10 before formatting, so an S of 1200 is written as
        /// 120. A macro variable name is returned as is, without scaling.
        /// </summary>
        public string GetSStr()
        {
            double s = OMIs10 ? S / 10d: S;

            if (SIsMcVar == false)
            {
                return NcValueHelper.GetDotString(s);
            }

            return SMcVar;
        }

        public void CopyFromPrgCondition(PrgCondition cond)
        {
            EndFormat = cond.SubEndFormat;
            RpmControlMethod = cond.RotationType;
            FeedRateUnit = cond.FeedUnit;

            this.K = cond.AmpMultiplier;
            this.I = cond.FreqRate.ToDblValue();
            this.DivisionCount = cond.PointsPerCycle;
        }

        public double K { get; set; } = 1;

        public double I { get; set; } = 0.5;

        /// <summary>
        /// 1周期あたりの分割数。
        /// </summary>
        public int DivisionCount { get; set; } = 8;

        public bool IsLathe { get; set; }

        public bool IsOsp { get; set; }

        /// <summary>
        /// シート行インデックス（開始を-1とした値）
        /// </summary>
        public int SeqNo { get; set; } = -1;
    }

    /// <summary>
    /// プログラム作成結果。
    /// </summary>
    public class PrgResult
    {
        public PrgResult()
        {

        }

        /// <summary>
        /// Looks up this class's message text by number from the program's string resources.
        /// </summary>
        private static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(PrgResult), no);
        }

        /// <summary>
        /// 送り速度を超えた場合のメッセージを表示。
        /// </summary>
        public MsgBoxButtons ShowMaxFeedSpeedCautionMsg()
        {
            // When any config is a fixed cycle, no dialog is shown and OK is returned as if the
            // user had confirmed.
            if(CalcConfigs.Any(x => x.TargetIsFixedCycle))
            {
                return MsgBoxButtons.OK;
            }

            // The box is built with OK buttons, but the initializer switches it to OK and Cancel.
            // The message joins two resource texts, with MaxFeedSpeed formatted into the second.
            // The method returns whatever Show returns.
            return new MarkdownMsgBox("", "", MsgBoxButtons.OK)
            {
                TopMost = true,
                Buttons = MsgBoxButtons.OKCancel,
                Message = ResStr(1) + string.Format(ResStr(2), MaxFeedSpeed),
                Title = ResStr(3),
                Size = new System.Drawing.Size(600, 250)
            }.Show();
        }

        /// <summary>
        /// ベース条件。
        /// </summary>
        public PrgCondition BaseCondition { get; set; }= new PrgCondition();

        /// <summary>
        /// 計算用に設定された情報のリスト。
        /// </summary>
        public List<ChipFragPrgConfig> CalcConfigs { get; set; } = new List<ChipFragPrgConfig>();

        public OutFormatType OutFormatType { get; set; }

        /// <summary>
        /// The value inserted into the caution message shown by ShowMaxFeedSpeedCautionMsg.
        /// </summary>
        public double MaxFeedSpeed { get; set; }

        /// <summary>
        /// Holds one display entry per chip-fragmentation axis.
        /// </summary>
        public Dictionary<ChipFragAxisType, DisplayTargetInfo> DispTargetInfos { get; set; } = new Dictionary<ChipFragAxisType, DisplayTargetInfo>();

        /// <summary>
        /// チップフラグメンテーション範囲開始のコード一覧。
        /// </summary>
        public Dictionary<string, McPrgCode> BaseCodes { get; set; } = new Dictionary<string, McPrgCode>();

        /// <summary>
        /// チップフラグメンテーション範囲終了のコード一覧。
        /// </summary>
        public Dictionary<string, McPrgCode> AfterCodes { get; set; } = new Dictionary<string, McPrgCode>();

        /// <summary>
        /// ブロック番号を変更する場合は、この一覧に番号を設定すること。
        /// </summary>
        public List<PrgBlockSet> ChangeBlockNos { get; set; } = new List<PrgBlockSet>();

        /// <summary>
        /// マクロ番号。
        /// </summary>
        public string MacroNo { get; set; } = "";

        /// <summary>
        /// 回転制御方式。
        /// </summary>
        public RotationType RotationType { get; set; } = RotationType.S200;

        /// <summary>
        /// The generated programs, each a name paired with its code.
        /// </summary>
        public List<ChipFragPrgInfo> ChipFragPrgInfos { get; set; } = new List<ChipFragPrgInfo>();

        /// <summary>
        /// 本体のモーダル情報。
        /// </summary>
        public List<ModalInfo> ModalInfos { get; set; } = new List<ModalInfo>();

        public FreqRateType FreqRate { get; set; }

        public FeedUnitType FeedUnit { get; set; }


        public string FixedCycleMacroNo { get; set; } = "";

        public int TuneMacroNo { get; set; } = 0;

        public int AutoTuneMacroVarNo1ForEndTune { get; set; } = 0;

        public int AutoTuneMacroVarNo2ForEndWait { get; set; } = 0;
    }

    /// <summary>
    /// プログラム名とブロック番号の組。
    /// </summary>
    public struct PrgBlockSet
    {
        public PrgBlockSet(string pgName, int blockNo)
        {
            PrgName = pgName;
            PrgBlock = blockNo;
        }

        /// <summary>
        /// PrgBlockSet is a struct, so a copy read out of ChangeBlockNos must be written back for
        /// changes to these properties to take effect.
        /// </summary>
        public string PrgName { get; set; }
        public int PrgBlock { get; set; }
    }

    public class GraphValues
    {
        /// <summary>
        /// Reports whether the motion after the program heads toward larger Y. It returns true with
        /// fewer than two points; otherwise it compares the first Y with the last Y, so equal end
        /// values give false.
        /// </summary>
        public bool MoveToPositiveSide()
        {
            if(PointGraphAfter.Count < 2)
            {
                return true;
            }

            return PointGraphAfter.First().Y < PointGraphAfter.Last().Y;
        }

        /// <summary>
        /// 加工プログラムによって移動した後の位置
        /// </summary>
        public XyList<double> PointGraphAfter { get; set; } = new XyList<double>();

        /// <summary>
        /// 加工プログラムによって移動する前の位置
        /// </summary>
        public XyList<double> PointGraphBefo { get; set; } = new XyList<double>();

        /// <summary>
        /// 回転用のグラフ。
        /// </summary>
        public List<XyList<double>> RotateGraphValue { get; set; } = new List<XyList<double>>();
    }

    /// <summary>
    /// The code starts as an empty line list, so an unfilled entry still has a non-null PrgCode.
    /// </summary>
    public class ChipFragPrgInfo
    {
        public string PrgName { get; set; } = "";

        public McPrgCode PrgCode { get; set; } = new McPrgCode(new List<string>());
    }

    /// <summary>
    /// FragPrg starts null, while GraphValues starts with empty graphs.
    /// </summary>
    public class DisplayTargetInfo
    {
        public ChipFragPrgInfo FragPrg { get; set; }

        public GraphValues GraphValues { get; set; } = new GraphValues();
    }

    /// <summary>
    /// 本体のモーダル情報。
    /// </summary>
    public struct ModalInfo
    {
        /// <summary>
        /// 本体におけるチップフラグメンテーション作成処理開始前の送り速度。
        /// </summary>
        public double F { get; set; }

        /// <summary>
        /// 本体におけるチップフラグメンテーション作成処理開始前の回転速度。
        /// </summary>
        public double S { get; set; }
    }
}
