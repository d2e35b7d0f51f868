  /*
   * Simulates controller operation-history reads for debugging, describes controller capabilities,
   * and classifies speed units. Two debug contexts fill their inherited Records, AddRecords and
   * NextCount with generated records, serve slices of them back through cnc_rdophistry4, and
   * summarise them as counts per record type. ReadResult holds one float list per channel together
   * with the read status. FocasInfo stores controller settings, uses -1 to mark values that have
   * not been read, and maps the three Exlm flags to stroke parameter numbers. SpeedUnitTypeMixin
   * converts between speed units, integer codes, display names and the inch and per-revolution
   * flags.
   */
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using EvlaTix.KMLib;
  using EvlaTix.KML.Configs;
  using System.Runtime.InteropServices;
  using Ralvero.Common.Data;
  using EvlaTix.NcLib;
  using Ralvero.Common;
  using EvlaTix.KML.Machine.Focas;
  using EvlaTix.KMLib.Mc;
  using GalleVio.Enums;
namespace EvlaTix.KML.Machine.Focas
{
  public partial class FocasEx : IFocasEx
  {
    /// <summary>
    /// Declares the calls that a debug context answers in place of a controller: advancing with
    /// Next, reading the history count and history blocks, and returning a text summary of what it
    /// produced.
    /// </summary>
    interface IHistoryDebugContext
    {
      void Next();
      short cnc_rdophisno(UInt16 FlibHndl, out UInt16 hisno);
      short cnc_rdophistry(ushort FlibHndl, ushort s_no, ushort e_no, ushort length, ref Focas1.ODBHIS odbhis);
      short cnc_rdophistry4(ushort FlibHndl, ushort s_no, ref ushort e_no, ref ushort length, ref List<Focas1.ODBOPHIS4> odbhis4);
      string GetHistoryDataSummary();
    }

    partial class HistoryDebugContext : HistoryDebugContextBase<Focas1.ODBHIS_data>, IHistoryDebugContext
    {
      /// <summary>
      /// Builds one labelled count per line for Records and then for AddRecords, and joins the
      /// lines with single spaces through JoinStr. For example, records with rec_type 4, 3, 0 and
      /// 11 give a total of 4 and a count of 1 in each group.
      /// </summary>
      public override string GetHistoryDataSummary()
      {
        // A record joins a group when its rec_type equals any member of that group's inline array.
        // A type outside every array, such as 8 or 9, appears only in the total.
        return new List<string>
        {
          string.Format("　次のデータ:{0}回", NextCount),
          string.Format("　生成データ件数:{0}件", Records.Count),
          string.Format("　内, 種別4件数:{0}件", Records.Count(x => x.rec_type == 4)),
          string.Format("　内, 種別3件数:{0}件", Records.Count(x => x.rec_type == 3)),
          string.Format("　内, 種別0,5,10件数:{0}件", Records.Count(x => new int[] { 0, 5, 10 }.Any(y => y == x.rec_type))),
          string.Format("　内, 種別1,2,6,7,11,12件数:{0}件", Records.Count(x => new int[] { 1, 2, 6, 7, 11, 12 }.Any(y => y == x.rec_type))),
          ")",
          string.Format("　追加レコードのデバッグ情報"),
          string.Format("　具生成データ件数:{0}件", AddRecords.Count),
          string.Format("　内, 種別4件数:{0}件", AddRecords.Count(x => x.rec_type == 4)),
          string.Format("　内, 種別3件数:{0}件", AddRecords.Count(x => x.rec_type == 3)),
          string.Format("　内, 種別0,5,10件数:{0}件", AddRecords.Count(x => new int[] { 0, 5, 10 }.Any(y => y == x.rec_type))),
          string.Format("　内, 種別1,2,6,7,11,12件数:{0}件", AddRecords.Count(x => new int[] { 1, 2, 6, 7, 11, 12 }.Any(y => y == x.rec_type))),
          ")",
        }.JoinStr(" ");
      }
    }
    /// <summary>
    /// Generates ODBOPHIS4 records of three kinds: time stamps with type 3, MDI key records with
    /// type 0, and signal or operation-mode records with types 1 and 6. DateBlocks contributes
    /// nothing.
    /// </summary>
    class History4DebugContext : HistoryDebugContextBase<Focas1.ODBOPHIS4>, IHistoryDebugContext
    {
      /// <summary>
      /// Treats s_no and e_no as a 1-based inclusive range. For s_no=3 and e_no=5, Skip(2).Take(3)
      /// returns Records[2..4]. A range past the end returns fewer items. If e_no is below s_no,
      /// Take gets a negative count and the result is empty. The method returns 0 in every case and
      /// does not write e_no or length back.
      /// </summary>
      public override short cnc_rdophistry4(ushort FlibHndl, ushort s_no, ref ushort e_no, ref ushort length, ref List<Focas1.ODBOPHIS4> odbhis4)
      {
        odbhis4 = Records.Skip(s_no - 1).Take(e_no - s_no + 1).ToList();
        return 0;
      }

      /// <summary>
      /// Reads DateTime.Now once, so every entry built in a single call carries the same
      /// year-to-second stamp.
      /// </summary>
      protected override List<Focas1.ODBOPHIS4> TimeBlocks(int count)
      {
        var now = DateTime.Now;
        var time = new Focas1.ODBOPHIS4();
        // rec_len holds the unmanaged size of the rec_date layout, measured with Marshal.SizeOf
        // and narrowed to short with ToShort.
        time.rec_date.rec_len = Marshal.SizeOf(time.rec_date).ToShort();
        time.rec_date.rec_type = 3;
        time.rec_date.data = new Focas1.REC_DATE4()
        {
          year = (short)now.Year,
          month = (short)now.Month,
          day = (short)now.Day,
          hour = (short)now.Hour,
          minute = (short)now.Minute,
          second = (short)now.Second,
        };
        var block = new List<Focas1.ODBOPHIS4>() { time };
        // Each of the count entries picks an index from Utils.GetRandom(0, block.Count - 1). With
        // a one-element block, every entry is the time record.
        return Enumerable.Range(0, count).Select(x => block[Utils.GetRandom(0, block.Count - 1)]).ToList();
      }

      /// <summary>
      /// Returns an empty list whatever count is passed, so this context never adds records from
      /// the date path.
      /// </summary>
      protected override List<Focas1.ODBOPHIS4> DateBlocks(int count)
      {
        return new List<Focas1.ODBOPHIS4>();
      }

      /// <summary>
      /// Draws the random key code once, before the list is built. All count entries from one call
      /// therefore share that key code.
      /// </summary>
      protected override List<Focas1.ODBOPHIS4> OpeBlocks(int count)
      {
        var ope = new Focas1.ODBOPHIS4();
        ope.rec_mdi.rec_len = Marshal.SizeOf(ope.rec_mdi).ToShort();
        ope.rec_mdi.rec_type = 0;
        ope.rec_mdi.data = new Focas1.REC_MDI4()
        {
          key_code = Utils.GetRandom((byte)0, (byte)0xFF),
        };
        var block = new List<Focas1.ODBOPHIS4>() { ope };
        return Enumerable.Range(0, count).Select(x => block[Utils.GetRandom(0, block.Count - 1)]).ToList();
      }

      /// <summary>
      /// Offers two candidates and picks one per entry at random, so the mix of type 1 and type 6
      /// records changes from call to call. For count=4, the result could be three signal records
      /// and one mode record.
      /// </summary>
      protected override List<Focas1.ODBOPHIS4> OtherBlocks(int count)
      {
        var otherChs = new Focas1.ODBOPHIS4();
        otherChs.rec_sgn.rec_len = Marshal.SizeOf(otherChs.rec_sgn).ToShort();
        otherChs.rec_sgn.rec_type = 1;
        otherChs.rec_sgn.data = new Focas1.REC_SGN4()
        {
          sig_name = Utils.GetRandom((byte)0, (byte)0xFF),
        };
        var otherOpms = new Focas1.ODBOPHIS4();
        // The mode record sets only its header length and type. Its data stays at the default
        // value.
        otherOpms.rec_opm.rec_len = Marshal.SizeOf(otherOpms.rec_opm).ToShort();
        otherOpms.rec_opm.rec_type = 6;
        var block = new List<Focas1.ODBOPHIS4>() { otherChs, otherOpms };
        return Enumerable.Range(0, count).Select(x => block[Utils.GetRandom(0, block.Count - 1)]).ToList();
      }

      /// <summary>
      /// Reads the type through the rec_head view of each record. The groups are type 3, type 0,
      /// and an array that also contains -1.
      /// </summary>
      public override string GetHistoryDataSummary()
      {
        return new List<string>
        {
          string.Format("　次のデータ:{0}回", NextCount),
          string.Format("　生成データ件数:{0}件", Records.Count),
          string.Format("　内, 種別4件数:{0}件", Records.Count(x => x.rec_head.rec_type == 3)),
          string.Format("　内, 種別0,5,10件数:{0}件", Records.Count(x => new int[] { 0 }.Any(y => y == x.rec_head.rec_type))),
          string.Format("　内, 種別1,2,4,5,6,7,8,9,10,12-1件数:{0}件", Records.Count(x => new int[] { 1, 2, 4, 5, 6, 7, 8, 9, 10, 12, -1 }.Any(y => y == x.rec_head.rec_type))),
          ")",
          string.Format("　追加レコードのデバッグ情報"),
          string.Format("　具生成データ件数:{0}件", AddRecords.Count),
          string.Format("　内, 種別4件数:{0}件", AddRecords.Count(x => x.rec_head.rec_type == 3)),
          string.Format("　内, 種別0,5,10件数:{0}件", AddRecords.Count(x => new int[] { 0 }.Any(y => y == x.rec_head.rec_type))),
          string.Format("　内, 種別1,2,6,7,11,12件数:{0}件", AddRecords.Count(x => new int[] { 1, 2, 4, 5, 6, 7, 8, 9, 10, 12, -1 }.Any(y => y == x.rec_head.rec_type))),
          ")",
        }.JoinStr(" ");
      }
    }

    /// <summary>
    /// Fanuc プロトコルの各項目が WCF のサポートする型ではないため、変換を行います。
    /// </summary>
    public class ReadResult : List<List<float>>
    {
      /// <summary>
      /// None (Int16.MinValue) is the initial value of Status, so a ReadResult that no read has
      /// updated can be told apart from End (0), Continuation (1) and CncStandBy (-1).
      /// </summary>
      public enum ReadStatus : short
      {
        None = Int16.MinValue,
        CncStandBy = -1,
        End = 0,
        Continuation = 1,
      }

      /// <summary>
      /// チャンネルあたりのサンプリングデータが各要素に格納される。
      /// </summary>
      public ReadResult(int chCount)
      {
        // Adds one empty list per channel, so the channel index equals the list index. A chCount
        // of 0 leaves the result with no lists.
        for (var ii = 0; ii < chCount; ii++)
        {
          this.Add(new List<float>());
        }
      }
      /// <summary>
      /// 取得した時刻
      /// </summary>
      public DateTime TimeStamp { get; set; }
      /// <summary>
      /// データが取得できたか
      /// </summary>
      public bool IsSuccess { get; set; }
      /// <summary>
      /// Reports the number of samples in channel 0 and expects every channel to hold the same
      /// number. With no channels, this[0] throws ArgumentOutOfRangeException.
      /// </summary>
      public int SamplingCount
      {
        get { return this[0].Count; }
      }
      /// <summary>
      /// 本来は cnc_rd* 系の戻り値
      /// </summary>
      public Focas1.focas_ret ResultNo { get; set; }
      /// <summary>
      /// リード状態。
      /// </summary>
      public ReadStatus Status { get; set; } = ReadStatus.None;
    }
  }
  /// <summary>
  /// Holds controller capabilities and settings. Numeric fields that start at -1 mean the value has
  /// not been read yet. Collection properties start as empty lists or dictionaries, except
  /// SpindleNames, SpindleCharaNos and AddAxisIndexNamePairs, which start as null.
  /// </summary>
  public class FocasInfo
  {
    /// <summary>
    /// (MT) Focasライブラリのカスタムマクロ関連関数が有効か
    /// </summary>
    public bool CustomMacroEnabled { get; set; }
    public McAddInfo Addinfo { get; set; }
    public CncType CncType { get; set; }
    /// <summary>
    /// Fanuc_FOCAS2が使える場合は -1
    /// 使えない場合は cnc_getoption の戻り値が入る。
    /// </summary>
    public short FOCAS2_Option_16i { get; set; } = -1;
    /// <summary>
    /// OSIの次の2桁の値 00 Basic / 01 Cライブラリ / 02 Basic?
    /// </summary>
    public short BlockOption_31i { get; set; } = -1;
    /// <summary>
    /// Gコードタイプ
    /// Lスター32に状態で変更可能
    /// </summary>
    public GCodeType GCodeType { get; set; }
    /// <summary>
    /// 稼動時の状態
    /// Lスター32に状態で変更可能
    /// </summary>
    public MtType MtType { get; set; }
    public List<string> AllAxisName { get; set; } = new List<string>();
    public List<int> AtcPgs { get; set; } = new List<int>();
    /// <summary>
    /// Key:Index, Value:Name(xyzまたは?) (追加軸名ん)
    /// Lスター32に状態で変更可能
    /// </summary>
    public SortedList<int, string> AddAxisIndexNamePairs { get; set; }
    /// <summary>
    /// 調べてない時は -1
    /// Lスター32で取得する事はできない
    /// </summary>
    public double MaxFeedRate { get; set; } = -1;
    /// <summary>
    /// 調べてない時は -1
    /// </summary>
    public double MaxMainAxisRev { get; set; } = -1;
    /// <summary>
    /// 有効な主軸数。 0 の時もありうる。その場合は主軸無し。
    /// Lスター32で取得する事はできない
    /// </summary>
    public short ValidSpindleNum { get; set; }
    /// <summary>
    /// サブバージョン
    /// </summary>
    public string SubVer { get; set; } = "";
    /// <summary>
    /// 通信タイプ
    /// </summary>
    public string CommType { get; set; } = "";
    /// <summary>
    /// Series
    /// </summary>
    public string Series { get; set; } = "";
    /// <summary>
    /// 有効な物理軸の数
    /// </summary>
    public short ValidAxisCount { get; set; }
    /// <summary>
    /// Key: McAxisType, Value: Enabledステータス
    /// </summary>
    public Dictionary<EvlaTix.KMLib.McAxisType, bool> AxisEnabled
    {
      // The internal setter lets only code in the same assembly replace the dictionary. Any caller
      // can still add, change or remove its entries.
      get;
      internal set;
    } = new Dictionary<EvlaTix.KMLib.McAxisType, bool>();
    /// <summary>
    /// Key: McAxisType, Value:AxisResistance仕様リミットの設定形態が有効か
    /// 解除すると「狂いの原因」になるので停止時用の保存条件を取得したい
    /// </summary>
    public Dictionary<EvlaTix.KMLib.McAxisType, bool> AxisResistanceEnabled
    {
      get;
      set;
    } = new Dictionary<EvlaTix.KMLib.McAxisType, bool>();
    public Dictionary<EvlaTix.KMLib.McAxisType, int> AxisIndexes
    {
      get;
      set;
    } = new Dictionary<EvlaTix.KMLib.McAxisType, int>();
    public Dictionary<EvlaTix.KMLib.McAxisType, NcCommandMultiplyInfo> NcCommandMultiplyInfos
    {
      get;
      set;
    } = new Dictionary<EvlaTix.KMLib.McAxisType, NcCommandMultiplyInfo>();
    /// <summary>
    /// Spindle の性能表側LN番地番号（^1384)
    /// 2〜?
    /// ※０や１ではない。
    /// </summary>
    public Dictionary<int, string> SpindleNames { get; set; }
    /// <summary>
    /// Spindle の性能表側LN番地番号（^1384)
    /// Lスター32で取得する事はできない
    /// </summary>
    public Dictionary<int, int> SpindleCharaNos { get; set; }
    /// <summary>
    /// 接続形態
    /// </summary>
    public FocasConnectionType ConnectionType { get; set; }
    /// <summary>
    /// タップリトラクト・アウトオーバーライドが許可されているかどうか
    /// Lスター32で取得する事はできない
    /// </summary>
    public bool TapOverrideEnabled { get; set; }
    /// <summary>
    /// タップアウトオーバーライド値
    /// Lスター32で取得する事はできない
    /// </summary>
    public int TapOutOverride { get; set; }
    /// <summary>
    /// タップリトラクト値が固定であるかどうか。
    /// 固定：false, 可変：true
    /// Lスター32で取得する事はできない
    /// </summary>
    public bool TapOverrideType { get; set; }
    /// <summary>
    /// タップリトラクトオーバーライド値
    /// Lスター32で取得する事はできない
    /// </summary>
    public int TapReturnOverride { get; set; }
    /// <summary>
    /// 直径管理が有効であるかどうか
    /// Lスター32で取得する事はできない
    /// </summary>
    public bool CoordIsDia { get; set; }
    /// <summary>
    /// インデックステーブルのＴ－Ｃ下五桁書式タイプが有効であるか
    /// Lスター32で取得する事はできない
    /// </summary>
    public bool TCodeToolChange { get; set; }
    /// <summary>
    /// S30A系かつ、S30-Aブロック対応品であるか
    /// </summary>
    public bool S30ABlockValid { get; set; }
    /// <summary>
    /// (MT) 移動端ストロークチェック有効性
    /// </summary>
    public bool StrokeEnabled { get; set; }
    /// <summary>
    /// (MT) 移動端ストロークチェック追加７系統対応
    ///  セットする場合32.9.006以降のEXLMｘが有効という事になる => Vｘ時代であれば常に Trueな気がする
    /// </summary>
    public bool StrokeExlmEnabled { get; set; }
    /// <summary>
    /// 移動端ストロークチェック指定
    /// </summary>
    public bool Exlm1 { get; set; }
    /// <summary>
    /// 移動端ストロークチェック指定
    /// </summary>
    public bool Exlm2 { get; set; }
    /// <summary>
    /// 移動端ストロークチェック指定
    /// </summary>
    public bool Exlm3 { get; set; }
    /// <summary>
    /// (MT) プログラムロックの有効性
    ///    無効になっていると機内シーケンスによる工具管理が狂うので有効化する必要がある。
    /// </summary>
    public bool PrgLockEnabled { get; set; }
    /// <summary>
    /// (MT) 個別工具寿命サブパラ(No8970)機能の機工点検力による工具管理有効性
    /// 　機工点検力の場合、機内を使って工具管理をするため、書き込み刃具寿命を無効にする
    /// </summary>
    public bool EnableToolManage { get; set; }
    /// <summary>
    /// (MT) 工具寿命データの入力形態(MMBの性能表 16.6章 刃具寿命3.1項)
    ///     エス－フォーは考慮しない
    /// </summary>
    public ToolChangeValueType ToolLifeType { get; set; }
    /// <summary>
    /// (MT) NC指令値の最小単位(MMBの性能表 16.6章 刃具寿命4.2項)
    /// </summary>
    public NcMinimumUnitType NcMinimumUnit { get; set; }
    /// <summary>
    /// インライン含浸プレス仕様であるか (true: インライン含浸プレス)
    /// </summary>
    public bool IPR_IESP { get; set; }
    public bool DPI_Fanuc { get; set; }
    /// <summary>
    /// PowerEnabled
    /// </summary>
    public bool PowerEnabled_30i { get; set; }
    public bool MainAxisResistanceEnabled { get; set; }
    /// <summary>
    /// 現在のソフトでは注視しないが
    /// cnc_statinfo を実施する際、このビットをオンにする必要がある。
    /// </summary>
    public bool IsRdopEnabled { get; set; }
    public TimeSpan RdopTimeStampInterval { get; set; }
    public int SAR_Enabled { get; set; } = -1;
    public FocasInfo()
    {
      CoordIsDia = false;
      S30ABlockValid = false;
    }
    /// <summary>
    /// Ｚ軸ERRORなし・正常リトラクト
    /// </summary>
    public bool AbnormalLoadDetOption { get; set; }
    /// <summary>
    /// Joins the flags in the order Exlm3, Exlm2, Exlm1 into a three-character key and maps it to a
    /// parameter number. For example, Exlm1 true and the other two false give "001", which returns
    /// 1326.
    /// </summary>
    public int StrokeMaxPrmNo
    {
      get
      {
        switch (Exlm3.To01Str() + Exlm2.To01Str() + Exlm1.To01Str())
        {
          case "000": return 1320;
          case "001": return 1326;
          case "010": return 1350;
          case "011": return 1352;
          case "100": return 1354;
          case "101": return 1356;
          case "110": return 1358;
          case "111": return 1360;
        }
        // This line is reached only when To01Str produces a key other than the eight listed above.
        throw new Exception("StrokeMinPrmNo our range");
      }
    }
    /// <summary>
    /// Uses the same key as StrokeMaxPrmNo, and each result is one higher than the matching
    /// maximum. For example, "001" gives 1327 here against 1326 there.
    /// </summary>
    public int StrokeMinPrmNo
    {
      get
      {
        switch (Exlm3.To01Str() + Exlm2.To01Str() + Exlm1.To01Str())
        {
          case "000": return 1321;
          case "001": return 1327;
          case "010": return 1351;
          case "011": return 1353;
          case "100": return 1355;
          case "101": return 1357;
          case "110": return 1359;
          case "111": return 1361;
        }
        throw new Exception("StrokeMinPrmNo our range");
      }
    }
    /// <summary>
    /// Returns true only for S31 or S30 when Addinfo.IsModelLatB is false. Addinfo is read only
    /// after the type check passes, so it must not be null for S30 or S31.
    /// </summary>
    public bool IsWarningType()
    {
      if (((CncType == CncType.S31)||(CncType == CncType.S30)).Not()) { return false; }
      if (this.Addinfo.IsModelLatB)
      {
        return false;
      }
      return true;
    }
    /// <summary>
    /// Returns true only when CncType.Is0i holds and Addinfo.IsModelLatD is true. As in
    /// IsWarningType, Addinfo is read only for the matching controller type.
    /// </summary>
    public bool IsWarningType0i()
    {
      if ((CncType.Is0i).Not()) { return false; }
      if (!this.Addinfo.IsModelLatD)
      {
        return false;
      }
      return true;
    }
  }
  /// <summary>
  /// 主軸回転＆送り速度の単位
  /// </summary>
  public static class SpeedUnitTypeMixin
  {
    /// <summary>
    /// Returns every SpeedUnitType value through EnumMixIn.GetAll, which helps when the unit
    /// choices must be listed.
    /// </summary>
    public static List<SpeedUnitType> GetAll()
    {
      return EnumMixIn.GetAll<SpeedUnitType>();
    }
    /// <summary>
    /// インチ系かどうか
    /// </summary>
    public static bool IsInchType(this SpeedUnitType type)
    {
      // rpm is neither inch nor mm, so it returns false like the mm types.
      switch (type)
      {
        case SpeedUnitType.mm_min:
        case SpeedUnitType.mm_rev:
        case SpeedUnitType.rpm:
          return false;
        case SpeedUnitType.inch_min:
        case SpeedUnitType.inch_rev:
          return true;
      }
      // This is reached for any undefined enum value.
      throw new ArgumentOutOfRangeException(nameof(type), type, null);
    }
    /// <summary>
    /// mm/revのようなRev当たり値かどうか
    /// </summary>
    public static bool IsPerRev(this SpeedUnitType type)
    {
      // Groups rpm with the per-minute units, so only mm_rev and inch_rev return true. Any value
      // outside the five cases throws.
      switch (type)
      {
        case SpeedUnitType.mm_min:
        case SpeedUnitType.inch_min:
        case SpeedUnitType.rpm:
          return false;
        case SpeedUnitType.mm_rev:
        case SpeedUnitType.inch_rev:
          return true;
      }
      throw new ArgumentOutOfRangeException(nameof(type), type, null);
    }
    public static string Name(this SpeedUnitType type)
    {
      // Returns the display text for each unit. For example, inch_rev gives "inch/rev". An
      // undefined value throws ArgumentOutOfRangeException.
      switch (type)
      {
        case SpeedUnitType.mm_min: return "mm/min";
        case SpeedUnitType.inch_min: return "inch/min";
        case SpeedUnitType.rpm: return "rpm";
        case SpeedUnitType.mm_rev: return "mm/rev";
        case SpeedUnitType.inch_rev: return "inch/rev";
      }
      throw new ArgumentOutOfRangeException(nameof(type));
    }
    /// <summary>
    /// Maps the codes 0 to 4, in order, to mm_min, inch_min, rpm, mm_rev and inch_rev. For example,
    /// 3 gives mm_rev. Any other number, such as 5 or -1, throws ArgumentOutOfRangeException.
    /// </summary>
    public static SpeedUnitType NumToType(this int typeNum)
    {
      switch (typeNum)
      {
        case 0: return SpeedUnitType.mm_min;
        case 1: return SpeedUnitType.inch_min;
        case 2: return SpeedUnitType.rpm;
        case 3: return SpeedUnitType.mm_rev;
        case 4: return SpeedUnitType.inch_rev;
      }
      throw new ArgumentOutOfRangeException(nameof(typeNum));
    }
  }
}
