namespace EvlaTix.NcLib {
  using Ralvero.Common.Data;
  using EvlaTix.KMLib;
  using EvlaTix.KMLib.CutResults;
  using EvlaTix.KMLib.Mc;
  using EvlaTix.KMLib.Mc.MachineryDatas;
  using EvlaTix.KMLib.ToolRelated;
  using EvlaTix.KMLib.Work;
  using EvlaTix.KMLL;
  using EvlaTix.NcLib.Uis;
  using GalleVio;
  using GalleVio.AzureDb;
  using GalleVio.Enums;
  using GalleVio.Remotes;
  using GalleVio.SqlServerModel;
  using System;
  using System.Collections.Generic;
  using System.Drawing;
  using System.IO;
  using System.Linq;
  using System.Windows.Forms;
  using static global::Ralvero.Common.Data.IDictionaryMixIn;
  using static global::Ralvero.Common.Data.ListMixIn;
  using static global::Ralvero.Common.Data.ObjectMixIn;

  /// <summary>
  /// ２系統以上処理できる様にしたい場合は PathNum を override して下さい。
  /// </summary>
  public abstract class NcLibBase : PluginBase, IComparable {
    #region - プロパティ・メソッド -

    /// <summary>
    /// PathNum を返して下さい。
    /// </summary>
    protected virtual int PathNum => 0;

    /// <summary>
    /// </summary>
    /// <param name="pathNum">PathNum を
    /// ユニークなパス番号で呼び出して来る場合は、この中にそのパス番号が入っています。
    /// </param>
    /// <returns></returns>
    public virtual bool SetPathNum(int pathNum) {
      // Accepts any path number and keeps none of it. PathNum stays 0 unless it is overridden, and
      // GetTotalPowerForMc reads the NC path selected by PathNum.
      return true;
    }

    /// <summary>
    /// 一意の GUID　を設定する。
    /// </summary>
    public abstract string DllGuid { get; }

    /// <summary>
    /// </summary>
    public override string AuthenticationKey => "Nc";

    /// <summary>
    /// バージョンを設定できる
    /// </summary>
    public virtual string Version => "001";

    /// <summary>
    /// 非同期としていない場合は既定値である　false　を返して下さい。
    /// </summary>
    public virtual bool ProcessStarted { get; set; } = false;

    /// <summary>
    /// </summary>
    public virtual bool AvailableByAxisRev => false;

    /// <summary>
    /// AvailableByAxisRev が　true の場合のみ使用します。
    /// </summary>
    public virtual double WorkAxisRev => 0;

    /// <summary>
    /// AvailableByAxisRev が　true の場合のみ使用します。
    /// </summary>
    public virtual double ToolAxisRev => 0;

    /// <summary>
    /// デバッグ用のマクロ処理終了フラグです。
    /// </summary>
    public virtual bool DebugMacroProcessEnd { get; set; } = false;

    /// <summary>
    /// 設定上の NC 種別を返します。
    /// </summary>
    public virtual MtType ConfigNcType => default(MtType);

    /// <summary>
    /// プログラムのブロック種別を返します。
    /// </summary>
    public virtual PrgBlockType BlockType => default(PrgBlockType);

    /// <summary>
    /// </summary>
    public virtual int MCodeCount => 1;

    /// <summary>
    /// </summary>
    public virtual int GCodeCount => 1;

    /// <summary>
    /// </summary>
    public virtual GCodeType GCodeType => default(GCodeType);

    /// <summary>
    /// </summary>
    public virtual bool EnableModalT => false;

    /// <summary>
    /// 終了時に実行されます。<br/>
    /// 未実装の場合は例外を throw して下さい。
    /// </summary>
    /// <returns></returns>
    public abstract override bool Term();

    /// <summary>
    /// </summary>
    /// <param name="absolute"></param>
    /// <param name="absolute2"></param>
    /// <param name="machine"></param>
    /// <returns></returns>
    public virtual bool GetAxisData(
    out Dictionary<McAxisType, double> absolute,
    out Dictionary<McAxisType, double> absolute2,
    out Dictionary<McAxisType, double> machine) {
      absolute = new Dictionary<McAxisType, double>();
      absolute2 = new Dictionary<McAxisType, double>();
      machine = new Dictionary<McAxisType, double>();

      // Each dictionary is pre-filled at 0 with every axis from GetAllWithABC. Callers can look up
      // any of those axes without a key check, even when the plugin reads nothing.
      absolute.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0);
      absolute2.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0);
      machine.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0);
      return true;
    }

    /// <summary>
    /// Nc アラームを取得する
    /// </summary>
    /// <param name="alms"></param>
    /// <returns></returns>
    public virtual bool GetCncAlarm(out List<string> alms) {
      alms = new List<string>();
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="tCode"></param>
    /// <param name="mCode"></param>
    /// <param name="mIsNow"></param>
    /// <param name="sCode"></param>
    /// <param name="fCode"></param>
    /// <param name="pCode"></param>
    /// <returns></returns>
    public virtual bool GetModal(out int tCode, out List<int> mCode, out bool mIsNow,
      out double sCode, out double fCode, out int pCode) {
      tCode = 0;
      mCode = new List<int>();
      mIsNow = false;
      sCode = 0;
      fCode = 0;
      pCode = 0;
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="fOver"></param>
    /// <returns></returns>
    public virtual bool GetNowFeedOverride(out int fOver) {
      // Defaults to 100 rather than 0 when nothing is read.
      fOver = 100;
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="gCodes"></param>
    /// <returns></returns>
    public virtual bool GetNowGCodes(out List<string> gCodes) {
      gCodes = new List<string>();
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="mainPrgNo"></param>
    /// <param name="prgNo"></param>
    /// <returns></returns>
    public virtual bool GetNowPrgNo(out string mainPrgNo, out string prgNo) {
      mainPrgNo = "";
      prgNo = "";
      return true;
    }

    /// <summary>
    /// PMC アラームを取得する
    /// </summary>
    /// <param name="alms"></param>
    /// <returns></returns>
    public virtual bool GetPmcAlarm(out List<string> alms) {
      alms = new List<string>();
      return true;
    }

    /// <summary>
    /// PMC 値　アラームを取得する
    /// </summary>
    /// <returns></returns>
    public virtual bool GetPmcValueAlarm(out List<string> alms) {
      alms = new List<string>();
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="offsets"></param>
    /// <returns></returns>
    public virtual bool GetWorkOffset(out Dictionary<McAxisType, double> offsets) {
      offsets = new Dictionary<McAxisType, double>();
      // Filled with all axes at 0, in the same way as GetAxisData.
      offsets.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0);
      return true;
    }

    /// <summary>
    /// 引数に与えられたプログラム名のプログラムを取得します
    /// </summary>
    /// <param name="prgs"></param>
    /// <param name="prgName"></param>
    /// <returns></returns>
    public virtual bool GetPrg(out string[] prgs, string prgName) {
      prgs = new string[0];
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="date"></param>
    /// <param name="prgName"></param>
    /// <returns></returns>
    public virtual bool GetPrgDate(out DateTime date, string prgName) {
      // Success with default(DateTime), so a true result does not mean a real date was read.
      date = default(DateTime);
      return true;
    }

    /// <summary>
    /// メインスピンドル
    /// </summary>
    /// <param name="percent"></param>
    /// <returns></returns>
    public virtual bool GetLoadMeter(out double percent) {
      percent = 0;
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="f"></param>
    /// <param name="s"></param>
    /// <param name="fIsPerMin">false は　mm/rev</param>
    /// <returns></returns>
    public virtual bool GetSpeed(out double f, out double s, out bool fIsPerMin) {
      // The unit flag says per-minute even though both feed and speed are 0.
      fIsPerMin = true;
      f = 0;
      s = 0;
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="runState"></param>
    /// <param name="isDwell"></param>
    /// <param name="isMotion"></param>
    /// <param name="isAlam"></param>
    /// <param name="isEmg"></param>
    /// <returns></returns>
    public virtual bool GetState(out McRunState runState,
      out bool isDwell, out bool isMotion,
      out bool isAlam, out bool isEmg) {
      runState = McRunState.Unknown;
      isDwell = false;
      isMotion = false;
      isAlam = false;
      isEmg = false;
      return true;
    }

    /// <summary>
    /// スピンドルやフィードモータの負荷を読み取る
    /// </summary>
    /// <param name="loadMeter"></param>
    /// <returns></returns>
    public virtual bool ReadAxisLoadmeter(out Dictionary<McAxisType, float> loadMeter) {
      loadMeter = new Dictionary<McAxisType, float>();
      // All axes are present with a load of 0.
      loadMeter.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0);
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="blockNo"></param>
    /// <returns></returns>
    public virtual bool ReadNowBlockNo(out int blockNo) {
      blockNo = 0;
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="sOver"></param>
    /// <returns></returns>
    public virtual bool ReadNowMainAxisOverride(out int sOver) {
      // Defaults to 100 rather than 0, the same as the feed override.
      sOver = 100;
      return true;
    }

    /// <summary>
    /// 直接読み取りが無い NcLib では何もしていません。
    /// </summary>
    /// <returns></returns>
    public virtual bool RefreshData() {
      // Nothing is read here, yet each call blocks the calling thread for 200 ms. A loop that
      // calls this once per cycle therefore runs no more than about five cycles a second.
      200.MSec().Sleep();
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="seqNo"></param>
    /// <returns></returns>
    public virtual bool GetSeqNo(out string seqNo) {
      seqNo = "";
      return true;
    }

    /// <summary>
    /// 未実装の場合は例外を throw して下さい。
    /// </summary>
    public abstract MtType NcType { get; }

    /// <summary>
    /// 起動時に一度実行されます。<br/>
    /// 未実装の場合は例外を throw して下さい。
    /// </summary>
    /// <returns></returns>
    public abstract override bool Init();

    /// <summary>
    /// 未実装の場合は例外を throw して下さい。
    /// </summary>
    public abstract bool IsConnected { get; }

    static string ResStr(int no) {
      // All messages of this class are looked up by number under the resource section
      // "INcLibBase".
      return Program.ResStr.Get("INcLibBase", no);
    }

    /// <summary>
    /// 未実装の場合は例外を throw して下さい。
    /// </summary>
    /// <returns></returns>
    public abstract bool NcClose();

    /// <summary>
    /// 未実装の場合は例外を throw して下さい。
    /// </summary>
    /// <returns></returns>
    public abstract bool NcOpen();

    /// <summary>
    /// 未実装の場合は例外を throw して下さい。
    /// </summary>
    public abstract override string Name { get; }

    /// <summary>
    /// </summary>
    /// <param name="configStr"></param>
    /// <returns></returns>
    public abstract bool ConfigToString(out string configStr);

    /// <summary>
    /// </summary>
    /// <param name="configStr"></param>
    /// <returns></returns>
    public abstract bool StringToConfig(string configStr);

    /// <summary>
    /// 未実装の場合は例外を throw して下さい。
    /// </summary>
    public abstract void ConfigCancel();

    /// <summary>
    /// DllGuid で比較します。
    /// </summary>
    /// <param name="obj"></param>
    /// <returns></returns>
    public int CompareTo(object obj) {
      var that = obj as NcLibBase;
      // Any argument that is not an NcLibBase, null included, is passed to Program.ThrowException
      // with a message from the resource table.
      if (that == null) { Program.ThrowException(ResStr(1)); }
      // Ordinal comparison is case-sensitive and does not depend on culture, so the sort order of
      // plugins is the same on every machine.
      return string.CompareOrdinal(DllGuid, that.DllGuid);
    }

    #endregion プロパティ・メソッド

    #region - 多継承動作 -
    /// <summary>
    /// </summary>
    /// <param name="msg"></param>
    public void AddLog(string msg) {
      Program.AddLog(Name, msg, false);
    }

    /// <summary>
    /// 詳細に記録したい場合に使用するメソッドです。
    /// </summary>
    /// <param name="msg"></param>
    public void AddDeteilLog(string msg) {
      Program.AddDetailLog(Name, msg);
    }

    /// <summary>
    /// 現在対応しているパス数を返して下さい。
    /// </summary>
    /// <param name="pathCount"></param>
    /// <returns>
    /// </returns>
    public virtual bool GetMaxPath(out int pathCount) {
      // One path by default, which matches PathNum being 0.
      pathCount = 1;
      return true;
    }

    /// <summary>
    /// 通信系の設定画面を返して下さい。
    /// </summary>
    /// <returns></returns>
    public virtual Control ConfigCtrl() {
      // Null by default, so callers must handle the absence of a settings control.
      return null;
    }

    /// <summary>
    /// Debug 用設定文字列取得用 Key 設定時、ここで処理して下さい。
    /// </summary>
    /// <param name="keyName"></param>
    /// <param name="debugValue"></param>
    public virtual void SetDebugKey(string keyName, string debugValue) {
    }
    #endregion 多継承動作

    #region - Attribute -

    /// <summary>
    /// 提供情報：ATC 系旋盤　かどうか　
    /// </summary>
    public virtual bool IsAtc {
      get {
        return false;
      }
    }

    /// <summary>
    /// </summary>
    public virtual bool AtcMcodeInvalid {
      get {
        return false;
      }
    }

    /// <summary>
    /// 提供情報：対応している機械種別
    /// </summary>
    public virtual MachineMajorType MajorType {
      get {
        return MachineMajorType.Machine;
      }
    }

    /// <summary>
    /// 溶接パルス情報を取得できる場合には true を返してください。
    /// </summary>
    /// <param name="welderData"></param>
    /// <returns></returns>
    public virtual bool ReadWelderData(out WelderData welderData) {
      welderData = new WelderData();
      return true;
    }
    #endregion Attribute

    #region  - 初期実装 -

    /// <summary>
    /// 対応している場合には実装をしてください。
    /// IOTポジショナー情報を取得できます。
    /// </summary>
    /// <param name="data"></param>
    /// <returns></returns>
    public virtual bool ReadIotPositionerData(out IotPositionerData data) {
      data = new IotPositionerData();
      return true;
    }

    /// <summary>
    /// CSV機能に対応している場合にはtrueを返して、
    /// <see cref="ReadCsvData(out CsvData)"/> で情報を提供してください。
    /// </summary>
    public virtual bool CsvDataOverrideEnabled {
      // Get-only with an initializer, so a plugin must override the property to change it.
      get;
    } = false;

    /// <summary>
    /// 対応している場合には実装をしてください。
    /// CSV情報を取得できます。
    /// </summary>
    /// <param name="data"></param>
    /// <returns></returns>
    public virtual bool ReadCsvData(out CsvData data) {
      data = new CsvData();
      return true;
    }

    /// <summary>
    /// IONだった場合に必要
    /// </summary>
    /// <param name="data"></param>
    /// <returns></returns>
    public virtual bool ReadHandlingRobotData(out HandlingRobotData data) {
      data = new HandlingRobotData();

      return true;
    }

    /// <summary>
    /// IONだった場合に必要
    /// </summary>
    /// <param name="styleNo"></param>
    /// <returns></returns>
    public virtual bool SetRobotStyleNoAndStart(int styleNo) {
      return true;
    }

    /// <summary>
    /// 提供情報：部品番号レジスターの値を取得できる場合に指定する
    /// </summary>
    /// <param name="isNumber"></param>
    /// <param name="registerNo"></param>
    /// <returns></returns>
    public virtual string GetPartsNoRegisterValueForDebug(bool isNumber, int registerNo) {
      return "";
    }

    /// <summary>
    /// </summary>
    public virtual bool CanGetInternalProgram => false;

    /// <summary>
    /// </summary>
    public virtual bool IsInternalProgram => true;

    /// <summary>
    /// 運転種別を補正する場合に実装して下さい。
    /// </summary>
    /// <param name="src"></param>
    /// <returns></returns>
    public virtual OperationType ReviseOperationType(OperationType src) {
      return src;
    }

    /// <summary>
    /// </summary>
    public virtual bool IsCutEnd => false;

    /// <summary>
    /// </summary>
    public virtual bool IsCutStart => false;

    /// <summary>
    /// </summary>
    public virtual bool CanGetWorkId => false;

    /// <summary>
    /// </summary>
    public virtual string WorkId => "";

    /// <summary>
    /// </summary>
    public virtual bool CanGetPartCode => false;

    /// <summary>
    /// </summary>
    public virtual string PartCode => "";

    /// <summary>
    /// </summary>
    public virtual bool CanGetPartName => false;

    /// <summary>
    /// </summary>
    public virtual string PartName => "";

    /// <summary>
    /// </summary>
    public virtual bool CanGetProcessName => false;

    /// <summary>
    /// </summary>
    public virtual string ProcessName => "";

    /// <summary>
    /// </summary>
    public virtual bool CanGetSubProcessName => false;

    /// <summary>
    /// </summary>
    public virtual string SubProcessName => "";

    /// <summary>
    /// </summary>
    public virtual bool CanGetPersonId => false;

    /// <summary>
    /// </summary>
    public virtual string PersonId => "";

    /// <summary>
    /// 設定されている IP の一覧
    /// </summary>
    public virtual List<string> ConfigIps => new List<string>();

    /// <summary>
    /// </summary>
    public virtual bool CanCheckMcMacAddress => false;

    /// <summary>
    /// 状態表示の文字列と色
    /// </summary>
    public virtual KeyValuePair<string, Color> StateStr => new KeyValuePair<string, Color>("", Color.White);
    #endregion 初期実装

    #region - マクロ系 -
    /// <summary>
    /// brief : <see cref="ProcessEndAction"/> を実装する場合は、trueを返して下さい。 <br/>
    /// or : ProcessEnd　の対象変数がある場合は true
    /// </summary>
    public virtual bool CanMacroProcessEnd => false;

    /// <summary>
    /// PmcDataEnabled　が　true の場合は <see cref="GetPmcDatas"/> でデータを返します。
    /// デフォルトは　データ無しが想定
    /// </summary>
    public virtual bool PmcDataEnabled => false;

    /// <summary>
    /// targetAddresses と同じ要素数を持つ辞書を返して下さい。
    /// 辞書の　Key は　targetAddresses から取ります。
    /// </summary>
    ///
    /// <param name="targetAddresses"></param>
    /// <returns></returns>
    public virtual Dictionary<IMcAddress, int> GetPmcDatas(IEnumerable<IMcAddress> targetAddresses) {
      var result = new Dictionary<IMcAddress, int>();
      // One entry with value 0 per target address, keeping the rule that the result has the same
      // keys as targetAddresses.
      result.Initialize(targetAddresses, x => 0);

      return result;
    }

    /// <summary>
    /// 溶接スタイル毎の内容を返します。
    /// </summary>
    /// <param name="result"></param>
    /// <returns></returns>
    public virtual (List<WeldingCondition> conditions, List<CnWelderLib.IJob> cnwelders)
      GetWeldingConditions(CutResult result) {
      // Both lists are empty and never null.
      return (new List<WeldingCondition>(), new List<CnWelderLib.IJob>());

    }

    /// <summary>
    /// brief : プロセス終了時に実行されます。<br/>
    /// ProcessEnd に伝わるマクロ変数の情報を返して下さい。
    /// </summary>
    /// <returns>
    /// brief : 取得したマクロ変数の情報
    /// </returns>
    public virtual SuccessAnd<List<ProcessEndMacroInfo>> GetMacroVariablesOnProcessEnd(CutResult cutResult) {
      // Success with an empty list for any cut result.
      return new SuccessAnd<List<ProcessEndMacroInfo>>(true, new List<ProcessEndMacroInfo>());
    }

    /// <summary>
    /// 未実装の場合（または　MacroValue　を取得できない場合）は 例外を throw して下さい。
    /// </summary>
    /// <param name="macroRange"></param>
    /// <returns></returns>
    public virtual SuccessAnd<Dictionary<int, double>> GetMacroVariables(Range<int> macroRange) {
      // The range is ignored. The result is success with an empty dictionary.
      return new SuccessAnd<Dictionary<int, double>>(true, new Dictionary<int, double>());
    }

    /// <summary>
    /// 詳細な記録をしないのであれば標準実装から実行して下さい。
    /// </summary>
    /// <param name="macroRange"></param>
    /// <param name="isDetailLog"></param>
    /// <returns></returns>
    public virtual SuccessAnd<Dictionary<int, double>> GetMacroVariables(Range<int> macroRange, bool isDetailLog) {
      // The range and isDetailLog are ignored. The result is success with an empty dictionary.
      return new SuccessAnd<Dictionary<int, double>>(true, new Dictionary<int, double>());
    }

    /// <summary>
    /// マクロ変数で与えられた文字型の値を取得します。
    /// </summary>
    public virtual Dictionary<string, double> GetMacroVariablesStr(List<string> macroNos) {
      return new Dictionary<string, double>();
    }

    /// <summary>
    /// 未実装の場合（または　MacroValue　を取得できない場合）は success に false を返して下さい。
    /// </summary>
    /// <param name="macroNo"></param>
    /// <returns></returns>
    public virtual SuccessAnd<double> GetMacroVariable(int macroNo) {
      // Success with value 0 for any macro number.
      return new SuccessAnd<double>(true, 0);
    }

    /// <summary>
    /// 未実装の場合、もしくは設定できない場合は、　false を返して下さい。
    /// </summary>
    /// <param name="macroNo"></param>
    /// <param name="value"></param>
    /// <returns></returns>
    public virtual bool SetMacroVariable(int macroNo, double value) {
      // Reports success without writing anything.
      return true;
    }

    /// <summary>
    /// マクロ変数の範囲を取得する
    /// </summary>
    public virtual Range<int> MacroVariablesRange {
      get {
        // An empty range from 0 to 0 by default.
        return new Range<int>(0, 0);
      }
    }

    /// <summary>
    /// 編集可能なマクロ変数の設定範囲
    /// </summary>
    public virtual List<string> MacroVariablesRangeStr {
      get {
        return new List<string>();
      }
    }

    /// <summary>
    /// プロセス終了判定に使うマクロ番号を設定します。
    /// </summary>
    /// <param name="macroNo"></param>
    public virtual void SetProcessEndMacroNo(string macroNo) {
    }

    /// <summary>
    /// プロセス終了判定に使うマクロ変数の値を返します。
    /// </summary>
    /// <returns></returns>
    public virtual double GetProcessEndMacroValue() {
      // NaN compares unequal to every value, itself included, so an equality test against it never
      // matches.
      return double.NaN;
    }

    /// <summary>
    /// プロセス終了判定に使うマクロ番号を確認します。
    /// </summary>
    /// <param name="macroNo"></param>
    /// <returns></returns>
    public virtual (bool, string) CheckProcessEndMacroNo(string macroNo) {
      // Accepts any macro number with an empty message.
      return (true, "");
    }

    /// <summary>
    /// </summary>
    /// <returns></returns>
    public virtual UsingMacroInfo GetWritingMacroNos() {
      return new UsingMacroInfo();
    }

    /// <summary>
    /// </summary>
    /// <returns></returns>
    public virtual UsingMacroInfo GetReadingMacroNos() {
      return new UsingMacroInfo();
    }

    /// <summary>
    /// </summary>
    public virtual void ProcessEndAction() {
    }

    /// <summary>
    /// </summary>
    public virtual void OnTypeProcessEnd() {
    }

    /// <summary>
    /// </summary>
    public virtual bool MacroWriteSupportByAiAlarm => false;

    /// <summary>
    /// </summary>
    public virtual (bool, bool) GetCustomMacroEnabled() {
      return (true, false);
    }
    #endregion マクロ系

    #region - 制御系 -

    /// <summary>
    /// 提供情報：常時部品取得系を利用する　かどうか　
    /// </summary>
    public virtual bool AlwaysUpdatePartsNo {
      get {
        return false;
      }
    }

    /// <summary>
    /// </summary>
    public virtual bool FeedOverrideEnabled { get; set; } = true;

    /// <summary>
    /// </summary>
    public virtual bool MainAxisOverrideEnabled { get; set; } = true;

    /// <summary>
    /// </summary>
    public virtual bool PcRestartEnable { get; set; } = true;

    /// <summary>
    /// </summary>
    public virtual bool IsConnectionDelay { get; set; }

    /// <summary>
    /// </summary>
    public virtual bool CanGetMcOffUpdatable => false;

    /// <summary>
    /// </summary>
    public virtual bool McOffUpdatable => false;

    /// <summary>
    /// </summary>
    public virtual bool DoConfigMethod() {
      return true;
    }

    /// <summary>
    /// </summary>
    public virtual bool TosnucFtpAction() {
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="enable"></param>
    /// <returns></returns>
    public virtual bool ReviseProcessDataSendable(bool enable) {
      return enable;
    }

    /// <summary>
    /// </summary>
    public virtual (bool, string, string) HandlingRobotIoReadTest(TransferRobotSignalForRobot sig) {
      // Failure by default. The third element carries the resource message and the second is
      // empty.
      return (false, "", ResStr(2));
    }

    /// <summary>
    /// </summary>
    public virtual (bool, string) HandlingRobotIoWriteTest(TransferRobotSignalForRobot sig) {
      // Failure by default, with the resource message in the second element.
      return (false, ResStr(3));
    }

    /// <summary>
    /// </summary>
    public virtual (bool, int) ArmIoRead(RobotIoInfo sig) {
      return (false, 0);
    }

    /// <summary>
    /// </summary>
    public virtual bool ArmIoWrite(RobotIoInfo sig, int writeValue) {
      return false;
    }

    /// <summary>
    /// </summary>
    public virtual bool WritePmcVariable(IMcAddress address, int writeValue) {
      return false;
    }

    /// <summary>
    /// </summary>
    public virtual (bool, int) ReadPmcVariableForMcLink(IMcAddress address) {
      return (false, 0);
    }

    /// <summary>
    /// </summary>
    public virtual bool ReadTransferRobotData(out TransferRobotData data) {
      data = new TransferRobotData();
      return true;
    }

    #endregion 制御系

    #region - Ui 系 -

    /// <summary>
    /// 提供情報：切削結果にチェックを入れて表示するかどうか
    /// </summary>
    public virtual bool CutResultEnabled => true;

    /// <summary>
    /// 提供情報：測定グラフにチェックを入れて表示するかどうか
    /// </summary>
    public virtual bool MeasGraphEnabled => true;

    /// <summary>
    /// 提供情報：運転制御タブにチェックを入れて表示するかどうか
    /// </summary>
    public virtual bool OperationCtrlEnabled => false;

    /// <summary>
    /// 提供情報：計測管理欄のプラグイン制御部　UserControl を返します
    /// </summary>
    public virtual MeasInfoCtrlBase MeasInfoCtrl => null;

    /// <summary>
    /// 提供情報：デバッグ用のプラグイン制御部　UserControl を返します
    /// </summary>
    public virtual NcLibDebugCtrlBase NcLibDebugCtrl => null;

    /// <summary>
    /// </summary>
    public virtual void ShowResidentForm() {
    }

    /// <summary>
    /// </summary>
    public virtual void OnLoadMeasFormShown() {
    }

    /// <summary>
    /// </summary>
    public virtual string EditHumanDetectionAiSetting(string configStr) {
      // Returns null rather than the configStr it was given.
      return null;
    }

    /// <summary>
    /// </summary>
    public virtual string EditObjectDetectionSetting(string configStr) {
      // Returns null rather than the configStr it was given.
      return null;
    }

    /// <summary>
    /// </summary>
    public virtual bool GetDefaultGraphUpdateEnable() {
      return false;
    }

    /// <summary>
    /// </summary>
    public virtual string GetOperationSimpleLabel() {
      return "";
    }

    /// <summary>
    /// </summary>
    public virtual string GetOperationDetailLabel() {
      return "";
    }

    /// <summary>
    /// </summary>
    public virtual void DoMeasEndAction() {
    }

    /// <summary>
    /// </summary>
    public virtual void OnReadBarcode(string str) {
    }

    /// <summary>
    /// </summary>
    public virtual string ForcePauseComment => "";
    #endregion Ui 系

    #region - 固有処理系 -

    /// <summary>
    /// </summary>
    public virtual bool ExcelCheckSheetEnabled {
      get { return false; }
    }

    /// <summary>
    /// </summary>
    public virtual IOpcServerConfig OpcServerConfig {
      get {
        // Null by default.
        return null;
      }
    }

    /// <summary>
    /// </summary>
    public virtual bool MillingMainAxisEnabled {
      get {
        return false;
      }
    }

    /// <summary>
    /// </summary>
    /// <param name="axisLoad"></param>
    /// <returns></returns>
    public virtual bool GetMillingMainAxisLoad(out float axisLoad) {
      axisLoad = 0;
      return true;
    }

    /// <summary>
    /// </summary>
    /// <param name="toolNos"></param>
    public virtual void SetLoggerToolNos(List<string> toolNos) {
    }

    /// <summary>
    /// </summary>
    /// <returns></returns>
    public virtual Dictionary<string, ToolAutoManageInfo> GetToolAutoManageInfo() {
      // An empty dictionary, never null.
      return new Dictionary<string, ToolAutoManageInfo>();
    }

    /// <summary>
    /// </summary>
    public virtual bool ToolManageFunctionEnabled { get; }

    /// <summary>
    /// </summary>
    public virtual bool IsInchInput => false;

    /// <summary>
    /// </summary>
    public virtual IotPositionerType IotPositionerType => default(IotPositionerType);

    /// <summary>
    /// </summary>
    public virtual bool FanucGetPowerEnabled => false;

    /// <summary>
    /// </summary>
    public virtual DateTime DateForAliveMonitor => default(DateTime);

    /// <summary>
    /// </summary>
    public virtual bool CanPartsCountProcessEnd => false;

    /// <summary>
    /// </summary>
    public virtual int GetCurrentPartsCount() {
      // Returns -1 to go with CanPartsCountProcessEnd being false by default.
      return -1;
    }

    /// <summary>
    /// </summary>
    public virtual bool VolumeCountSupport => false;

    /// <summary>
    /// </summary>
    public virtual int VolumeCount => 1;

    /// <summary>
    /// </summary>
    public virtual List<bool> GetCncAlarmIsAbnormality() {
      return new List<bool>();
    }

    /// <summary>
    /// </summary>
    public virtual List<bool> GetPmcAlarmIsAbnormality() {
      return new List<bool>();
    }

    /// <summary>
    /// </summary>
    public virtual (bool, bool) GetCuttingSignalValue() {
      return (false, false);
    }

    /// <summary>
    /// </summary>
    public virtual Func<string, List<string>> GetOtherGetCommentAct() {
      // Null by default, so callers must check before invoking it.
      return null;
    }

    /// <summary>
    /// </summary>
    public virtual bool AlwaysCommentEnd => false;

    /// <summary>
    /// </summary>
    public virtual bool OtherPrgCommentEnabled => false;

    /// <summary>
    /// </summary>
    public virtual string GetReplacePrgName() {
      return "";
    }

    /// <summary>
    /// </summary>
    public virtual bool IgnoreLatchValueLog => false;

    /// <summary>
    /// </summary>
    public virtual Dictionary<int, string> CsvOverrideNames() {
      return new Dictionary<int, string>();
    }

    /// <summary>
    /// </summary>
    public virtual Dictionary<int, double> CsvOverrideValues() {
      return new Dictionary<int, double>();
    }

    /// <summary>
    /// </summary>
    public MachineInfo MachineInfo { get; } = new MachineInfo();

    /// <summary>
    /// </summary>
    public virtual bool DriverIsInstalled { get; } = true;

    #endregion 固有処理系

    #region - リモート系 -

    /// <summary>
    /// </summary>
    public virtual List<string> GetRemoteSwitchMacAddressList() {
      return new List<string>();
    }

    /// <summary>
    /// </summary>
    public virtual List<RemoteCameraInfo> GetRemoteCameraInfos() {
      return new List<RemoteCameraInfo>();
    }

    /// <summary>
    /// </summary>
    public virtual RemoteCameraInfo SelectCameraInfo(IWin32Window owner) {
      // Returns a new empty info, not null, and shows no dialog.
      return new RemoteCameraInfo();
    }

    /// <summary>
    /// </summary>
    public virtual RemoteCameraInfo SelectCameraInfo(IWin32Window owner, CameraType cameraType) {
      // The camera type is ignored and a new empty info is returned.
      return new RemoteCameraInfo();
    }

    /// <summary>
    /// </summary>
    public virtual void EditRemoteCameraIp(IWin32Window owner) {
    }

    /// <summary>
    /// </summary>
    public virtual IRemoteCameraPreview GetRemoteCameraPreview() {
      // Null by default.
      return null;
    }

    /// <summary>
    /// </summary>
    public virtual string GetLinkedMcNameForRemote() {
      // Null by default rather than an empty string.
      return null;
    }

    #endregion リモート系

    #region - 履歴系 -
    /// <summary>
    /// 常時データバックアップを行う場合は true を返して下さい。
    /// </summary>
    public virtual bool DataBackupSupport { get => false; }

    /// <summary>
    /// 常時データバックアップを行う場合は処理を実装して下さい。
    /// </summary>
    /// <returns></returns>
    public virtual bool WriteBackupFile(string folder, DateTime date) {
      return true;
    }

    /// <summary>
    /// 溶接機のバージョン情報を返します。
    /// </summary>
    public virtual WelderVersion WelderVersion {
      get {
        return new WelderVersion();
      }
    }
    /// <summary>
    /// 通信種別　Ethernet　のままでOKなプラグインは実装しないで下さい。
    /// </summary>
    public virtual string CommType {
      get {
        // Plugins that stay on Ethernet keep this default.
        return "Ethernet";
      }
    }

    /// <summary>
    /// </summary>
    /// <param name="dir"></param>
    public virtual void WriteProcessSupplementFile(DirectoryInfo dir) {
    }

    /// <summary>
    /// </summary>
    /// <returns></returns>
    public virtual CutResultTrendTypeNameSet GetCutResultTrendTypeNames() {
      return new CutResultTrendTypeNameSet();
    }
    #endregion 履歴系

    #region - PL 系 -
    /// <summary>
    /// 提供情報：<see cref="DataAttributeStr"/>　を取得できるかどうか
    /// </summary>
    public virtual bool CanGetDataAttributeStr => false;

    /// <summary>
    /// if <see cref="CanGetDataAttributeStr"/> == false, always return Empty
    /// </summary>
    public virtual string DataAttributeStr => "";

    /// <summary>
    /// G Code 取得対象　とするなら　true を返す
    /// </summary>
    /// <returns></returns>
    public virtual bool GCodeAvailable => true;


    /// <summary>
    /// 提供情報：データ属性を取得できるかどうか
    /// </summary>
    public virtual bool CanGetDataAttribute => true;

    /// <summary>
    /// </summary>
    public virtual bool CanGetModalG => false;

    /// <summary>
    /// </summary>
    public virtual List<double> GetModalG() {
      return new List<double>();
    }

    /// <summary>
    /// </summary>
    public virtual bool GetModalD(out double modalD) {
      // Returns -1 rather than 0 while still reporting success.
      modalD = -1;
      return true;
    }

    /// <summary>
    /// </summary>
    public virtual bool GetModalH(out double modalH) {
      // Returns -1 rather than 0 while still reporting success, the same as GetModalD.
      modalH = -1;
      return true;
    }

    #endregion PL 系

    #region - 分類系 -

    /// <summary>
    /// この NcLib が提供する分類情報の一覧を返します。
    /// </summary>
    /// <returns></returns>
    public virtual List<NcCategorizationInfo> GetNcCategorizationInfos() {
      // Name and DllGuid are both abstract, so the values come from the concrete plugin.
      return new List<NcCategorizationInfo> { new NcCategorizationInfo(Name, DllGuid) };
    }

    /// <summary>
    /// </summary>
    /// <returns></returns>
    public virtual NcCategorizationInfo GetDefaultNcCategorizationInfo() {
      // The base list always holds one entry built from Name and DllGuid. An override that returns
      // an empty list makes this return null.
      return GetNcCategorizationInfos().FirstOrDefault();
    }

    /// <summary>
    /// 指定した機械種別に対応する NcLib の分類情報をまとめて返します。
    /// </summary>
    /// <param name="ncLibs"></param>
    /// <param name="majorType"></param>
    /// <returns></returns>
    public static List<NcCategorizationInfo> GetNcCategorizationInfos(IList<NcLibBase> ncLibs, MachineMajorType majorType) {
      // Only plugins whose MajorType matches are kept, and each contributes all of its entries. An
      // empty input gives an empty list.
      return ncLibs
        .Where(x => x.MajorType == majorType)
        .SelectMany(x => x.GetNcCategorizationInfos())
        .ToList();
    }

    #endregion 分類系

    #region - ロガー用 -
    /// <summary>
    /// </summary>
    public virtual bool CanGetDataSaveSpan => false;

    /// <summary>
    /// 提供情報：保存間隔を変更したい場合に実装してください
    /// </summary>
    public virtual int DataSaveSpan {
      get {
        // Derived from MajorType, so overriding MajorType also changes the save span unless this
        // is overridden as well.
        return MajorType.DataSaveSpan();
      }
    }

    /// <summary>
    /// </summary>
    public virtual bool CanGetDataSaveCount => false;

    /// <summary>
    /// </summary>
    public virtual int GetDataSaveCount() {
      return 1;
    }

    /// <summary>
    /// 全軸について無効として初期化した辞書を返します。
    /// </summary>
    /// <returns></returns>
    public Dictionary<McAxisType, bool> GetAxisEnabled() {
      var result = new Dictionary<McAxisType, bool>();
      // Non-virtual. Every axis is present and set to false, so by default no axis is reported as
      // enabled.
      result.Initialize(McAxisTypeMixIn.GetAllWithABC(), false);
      return result;
    }

    /// <summary>
    /// </summary>
    public virtual List<AddAxisInfo> GetAddAxisInfos() {
      return new List<AddAxisInfo>();
    }

    /// <summary>
    /// </summary>
    public virtual bool ReadAddAxisValues(out Dictionary<string, float> values) {
      values = new Dictionary<string, float>();
      return true;
    }

    /// <summary>
    /// </summary>
    public virtual List<string> GetDetailDataForMainteHeader(DetailDataForMaintenanceType type) {
      return new List<string>();
    }

    /// <summary>
    /// </summary>
    public virtual List<double> GetDetailDataForMainteData(DetailDataForMaintenanceType type) {
      return new List<double>();
    }

    /// <summary>
    /// </summary>
    public virtual NcMinUnitInfo GetNcMinUnitInfo() {
      return new NcMinUnitInfo();
    }

    /// <summary>
    /// </summary>
    public virtual NcMinUnitInfo GetNcMinUnitInfo(McAxisType axis) {
      return new NcMinUnitInfo();
    }

    /// <summary>
    /// </summary>
    public virtual NcCommandMultiplyInfo GetNcCommandMultiplyInfo(McAxisType axis) {
      return default(NcCommandMultiplyInfo);
    }

    /// <summary>
    /// </summary>
    public virtual int GetAxisIndex(McAxisType axis) {
      // The index is the integer value of the axis enum unless this is overridden.
      return axis.ToInt();
    }

    /// <summary>
    /// </summary>
    public virtual List<string> GetAllAxisNames() {
      return new List<string>();
    }

    /// <summary>
    /// </summary>
    public virtual List<int> GetValidLoadMeterIndex() {
      // Only index 0 by default, which matches GetSpindleNum returning 1.
      return new List<int> { 0 };
    }

    /// <summary>
    /// </summary>
    public virtual List<double> GetAddMainAxisValues() {
      return new List<double>();
    }

    /// <summary>
    /// </summary>
    public virtual int GetSpindleNum() {
      return 1;
    }

    /// <summary>
    /// </summary>
    public virtual Dictionary<int, string> GetSpindleNames() {
      return new Dictionary<int, string>();
    }

    /// <summary>
    /// </summary>
    public virtual bool GetAddAxisSpeed(out List<int> s) {
      s = new List<int>();
      return true;
    }

    /// <summary>
    /// </summary>
    public virtual bool SecondTorqueCharaValidCheck(CheckTorqueCharaArgs args) {
      return false;
    }

    /// <summary>
    /// </summary>
    public virtual List<TorqueCharaType> UseTorqueCharaList() {
      return new List<TorqueCharaType>();
    }

    #endregion ロガー用

    #region - 電力・温度系 -

    /// <summary>
    /// 提供情報：総電力を取得できるかどうか
    /// </summary>
    public virtual bool TotalPowerSupport {
      get {
        // Both checks are made on every access. The result is true only for machine-tool major
        // types whose McPower setting in the logger config is enabled.
        return MajorType.IsMc() && Program.Logger.Config.Mc.McPower.Enabled;
      }
    }

    /// <summary>
    /// 総電力を返します。
    /// </summary>
    /// <returns></returns>
    public virtual double GetTotalPower() {
      // Major types other than machine tools give 0 without reading the power config. Machine
      // tools pass NaN so that spindle power is derived from torque and rev.
      if (MajorType.IsMc()) {
        return GetTotalPowerForMc(double.NaN);
      }
      return 0;
    }

    /// <summary>
    /// 工作機械の総電力を計算します。
    /// mainAxisPower が NaN の場合は切削トルクと主軸回転数から主軸電力を求めます。
    /// </summary>
    /// <param name="mainAxisPower"></param>
    /// <returns></returns>
    protected double GetTotalPowerForMc(double mainAxisPower = double.NaN) {
      var mcPower = Program.Logger.Config.Mc.McPower;
      // TotalPowerSupport is virtual, so an override decides this gate. When it is false the
      // result is 0 and the caller's mainAxisPower is ignored.
      if (TotalPowerSupport.Not()) { return 0; }

      var dateKey = "GetTotalPowerForMc.Date";
      var lastLogDate = this.GetExtensionValue<DateTime>(dateKey, default(DateTime));
      var now = DateTime.Now;
      // Logging is throttled to once per 10 seconds per plugin instance. The last log time lives
      // in an extension value under this key, and its default(DateTime) makes the first call log.
      // The time is stored before any computing, so both log blocks later in the same call make
      // the same decision.
      var needsLog = now - lastLogDate > 10.Sec();
      if (needsLog) {
        this.SetExtensionValue(dateKey, now);
      }

      // Base power depends on the current operation type and is added whether spindle power was
      // derived or passed in.
      var basePower = mcPower.GetPower(Program.Logger.OperationType);
      // Spindle power is derived only when the caller passes NaN, which is the default. Any other
      // value, including 0, is taken as the spindle power and skips the torque calculation and its
      // log.
      if (mainAxisPower.IsNaN()) {
        var ncPath = Program.Logger.GetNcPath(PathNum);
        double nonLoadedPower = 0;
        // Non-loaded spindle power is added only while the operation type is Operating or Cutting
        // and at least one spindle rev is non-zero. It is added once in total, not once per
        // spindle.
        if (Program.Logger.OperationType.EqualsAny(OperationType.Operating, OperationType.Cutting)) {
          if (ncPath.MainAxisRevs.Any(x => x.Value != 0)) {
            nonLoadedPower = mcPower.NonLoadedSpindlePower;
          }
        }

        var cutPowers = new Dictionary<int, double>();
        // Spindle numbers are taken from CutTorques and each one is looked up in MainAxisRevs.
        // Every spindle number in CutTorques is therefore expected in MainAxisRevs too. When
        // CutTorques is empty, cutPower is 0.
        foreach (var spindleNo in ncPath.CutTorques.Keys) {
          var torque = ncPath.CutTorques[spindleNo].Abs();
          var rev = ncPath.MainAxisRevs[spindleNo].Abs();
          // Power for one spindle is 0.10471 × |torque| × |rev| ÷ MotorEfficiency × 100, so the
          // efficiency is used as a percentage. Example: torque 10, rev 1000, efficiency 80 gives
          // 0.10471 × 10 × 1000 = 1047.1, then ÷ 80 = 13.08875, then × 100 = 1308.875. Because of
          // Abs, reverse rotation or negative torque still adds positive power. An efficiency of 0
          // gives infinity, or NaN when torque or rev is also 0.
          var power = 0.10471 * torque * rev / mcPower.MotorEfficiency * 100;
          cutPowers[spindleNo] = power;
        }
        var cutPower = cutPowers.Sum(x => x.Value);
        mainAxisPower = nonLoadedPower + cutPower;

        if (needsLog) {
          // Logs the intermediate values only when spindle power was derived here and the 10
          // second throttle allows it.
          Program.AddLog(this.Method(nameof(GetTotalPowerForMc)), new {
            nonLoadedPower,
            cutPower,
            cutPowers = cutPowers.JoinStr(","),
            cutTorques = ncPath.CutTorques.JoinStr(","),
            mainAxisRevs = ncPath.MainAxisRevs.JoinStr(","),
            mcPower.MotorEfficiency,
          }.GetDump(), false);
        }
      }

      // The total is rounded before both logging and return, so the logged total matches the
      // returned one.
      var totalPower = basePower + mainAxisPower;
      totalPower = totalPower.RoundByDigit(6, true);
      if (needsLog) {
        Program.AddLog(this.Method(nameof(GetTotalPowerForMc)), new {
          totalPower,
          basePower,
          mainAxisPower,
          Program.Logger.OperationType,
        }.GetDump(), false);
      }
      return totalPower;
    }

    /// <summary>
    /// </summary>
    public virtual int PowerCount => 0;

    /// <summary>
    /// </summary>
    public virtual double GetPower(int no) {
      return 0;
    }

    /// <summary>
    /// </summary>
    public virtual string GetPowerName(int no) {
      return "";
    }

    /// <summary>
    /// </summary>
    public virtual int TemperatureCount => 0;

    /// <summary>
    /// </summary>
    public virtual double GetTemperature(int no) {
      return 0;
    }

    /// <summary>
    /// </summary>
    public virtual string GetTemperatureName(int no) {
      return "";
    }

    /// <summary>
    /// </summary>
    public virtual int ResistanceCount => 0;

    /// <summary>
    /// </summary>
    public virtual double GetResistance(int no) {
      return 0;
    }

    /// <summary>
    /// </summary>
    public virtual string GetResistanceName(int no) {
      return "";
    }

    #endregion 電力・温度系

    /// <summary>
    /// </summary>
    protected NcLibBase() {
    }
  }
}
