/*
 * Drives one multi-machine automatic learning setup: `Config` holds the settings being edited,
 * `PrevConfig` holds the last copy loaded or sent, `Info` holds learning info, and `LastCutResult`
 * holds a cut result read for the first selected machine. `Show` either lets the user pick an
 * existing learning first or, for a new setup, queues machine selection and config editing on the
 * form after it is added. `Learn` compares `Config` with `PrevConfig` to warn about added,
 * relearned and removed machines, sends the config, snapshots it into `PrevConfig` and reloads
 * through `RefreshLearning`. Each selection or reload ends in `RefreshConfigAndInfo`, which
 * validates, fills default name and dates, and rereads `LastCutResult`. Machine info is reached
 * through `McDic`, a dictionary keyed by `McId` held in `PreMcDic`.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.Ai;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using GalleVio;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
  /// <summary>
  /// マルチ自動学習シーケンス
  /// </summary>
  /// <remarks>
  /// <seealso cref="ICommonLearningSeq"/>
  /// </remarks>
  class MultiAutoLearningSeq : ICommonLearningSeq, INameAndValuesGetMethod
  {
    /// <summary>
    /// コンストラクタ
    /// </summary>
    public MultiAutoLearningSeq()
    {
      // Assigned before `RefreshConfigAndInfo` runs, because `Validate` reads `McDic` to find the
      // first machine's major type.
      PreMcDic = new( () => Program.Viewer.MachineInfos.ToDistinctDictionary(x => x.McId, x => x) );
      RefreshConfigAndInfo();
      // The form is created last and given this sequence, so it starts from the already refreshed
      // `Config`.
      Form = new MultiAutoLearningForm( this );
    }

    // ===========================================================================
    // シーケンスの開始
    // ===========================================================================

    /// <summary>
    /// 表示する
    /// </summary>
    /// <param name="isNewConfig">
    /// 新規設定かどうか
    /// </param>
    public void Show( bool isNewConfig )
    {
      // 新規設定ではないときは学習の選択
      if ( isNewConfig.Not() )
      {
        // 最初は学習の選択画面に出る
        SelectLearning( Program.Viewer.MainForm );
      }

      // 学習設定画面は常に表示
      Program.Viewer.AddChildForm( Form );

      // 編集開始時は対象機種の選択画面に出る
      if ( isNewConfig )
      {
        // 通常の BeginInvoke はフォームに対してのみ可能です。
        // そのため、Formを親として実行されます。
        Form.BeginInvoke( () =>
        {
          // Because this is queued with `BeginInvoke`, it runs after `AddChildForm` has shown the
          // form, and the form is the owner of both dialogs; `Draw` after each step makes the form
          // show the new machines and then the edited settings.
          SelectMc( Form );
          Form.Draw();

          EditConfig( Form );
          Form.Draw();

        } );
      }
    }

    /// <summary>
    /// 機種情報ディクショナリ
    /// </summary>
    public Dictionary<string, MachineInfo> McDic => PreMcDic.Value;

    /// <summary>
    /// 機種情報
    /// </summary>
    public ICollection<MachineInfo> Mcs => McDic.Values;

    /// <summary>
    /// 学習
    /// </summary>
    public void Learn()
    {
      // 設定検証
      this.Config.ValidateLast( this );

      // 再学習についての警告文作成
      string mes = ResStr( 1 );

      // 増えた機種について
      var addedMcLs = Config.LearningMcIds.Where( mcId => PrevConfig.LearningMcIds.Contains( mcId ).Not() ).ToList();
      // Machines requested for relearning join the added list, so they are named in the warning
      // even when `PrevConfig` already had them.
      addedMcLs.AddRange( ReLearningMcIds );

      // 警告部分を抽出
      var addedMcNameLs = addedMcLs
        .ToList( mcId => McDic.ValueOrDefault( mcId )?.Name )
        .RemoveNullOrWhiteSpace()
        .ToList();

      // 警告部分を作成
      if ( addedMcNameLs.Any() )
      {
        // Names come from `McDic`; ids it does not know, or machines with blank names, are left
        // out, and one name goes on each line, e.g. A and B become "A\nB" after the header text.
        mes += ResStr( 2 );
        mes += addedMcNameLs.JoinStr( "\n" );
      }

      // 減った機種について
      var removedMcLs = PrevConfig.LearningMcIds
        .Where( mcId => Config.LearningMcIds.Contains( mcId ).Not() )
        .ToList( mcId => McDic.ValueOrDefault( mcId )?.Name ).RemoveNullOrWhiteSpace().ToList();

      // 警告部分を作成
      if ( removedMcLs.Any() )
      {
        // Removed machines are listed the same way, after the added ones, so the confirmation
        // shows both changes in one message.
        mes += ResStr( 3 );
        mes += removedMcLs.JoinStr( "\n" );
      }

      // 最後の確認
      MsgBox.Show( mes, Program.Name, MsgBoxButtons.OkCancel ).IfNotOkThenCancel();

      // 学習送信
      Skin.Progress( ResStr( 4 ), ( ) =>
      {
        // 学習送信
        // PrevConfigとの差分を学習
        Program.Viewer.Service.SetAiMultiAutoLearningConfig( Config, ReLearningMcIds );

        // 少し待つ
        3.Sec().Sleep();

        // 学習成功したらPrevConfigを記憶
        PrevConfig.CopyFrom( Config );

      } );


      // 終了メッセージ
      MsgBox.Show( ResStr( 5 ) );

      // 学習再確認
      RefreshLearning();
    }

    /// <summary>
    /// 検証
    /// </summary>
    public void Validate()
    {
      // `MajorType` is taken from the first selected machine only; if that id is not in `McDic`,
      // the configured major type is left unchanged.
      if ( Config.McIds.Any() )
      {
        var mc = McDic.ValueOrDefault( Config.McIds.First() );

        if ( mc != null )
        {
          Config.MajorType = mc.MajorType;
        }
      }

      // 大分類ごとにマルチ自動学習を分けているので、ここでは最初の機種の大分類に書き換えてしまう。
      Config.Validate();

      // Set after `Config.Validate`, so automatic division is on whatever that call leaves it as.
      Config.DivisionAuto = true;

    }

    /// <summary>
    /// ページ型リストを取得する
    /// </summary>
    /// <remarks>
    /// 順番を守る必要があるので型を使う
    /// ページの順番通りに型のリストを返す
    /// 継承元のメソッドの説明を参照すること
    /// </remarks>
    /// <returns> 表示順に並べたページ型のリスト </returns>
    public List<Type> GetPages() =>
      List.New(
        typeof( MultiAutoPage ),
        typeof( TrendTypesForAutoPage ),
        typeof( FilterForMultiAutoPage ),
        typeof( SimulatedNgDataPage ),
        typeof( NormalizationParamPage ),
        typeof( LearningRatioPage ),
        typeof( AiSelectPage )
        );

    /// <summary>
    /// ページ型が有効かどうか
    /// </summary>
    /// <remarks>
    /// 継承元のメソッドの説明を参照すること
    /// </remarks>
    /// <param name="pageType">検査するページ型</param>
    /// <returns>この学習に必要なページかどうか</returns>
    bool ICommonLearningSeq.IsValidPage( Type pageType ) => true;

    /// <summary>
    /// 共通学習設定
    /// </summary>
    /// <remarks>
    /// 継承元のメソッドの説明を参照すること
    /// </remarks>
    public ILearningCommonConfig CommonConfig => Config;

    /// <summary>
    /// 学習名が編集可能かどうか
    /// </summary>
    /// <remarks>
    /// 継承元のメソッドの説明を参照すること
    /// </remarks>
    bool ICommonLearningSeq.ProgramNameEditable => true;

    /// <summary>
    /// 列名を取得する
    /// </summary>
    /// <remarks>
    /// 継承元のメソッドの説明を参照すること
    /// </remarks>
    /// <param name="index">列位置</param>
    /// <returns>列名</returns>
    public string GetColName( int index )
      => Config.TrendInfos.ValueOrDefault( index )?.Name + "";

    /// <summary>
    /// 学習名を検証する
    /// </summary>
    /// <remarks>
    /// 継承元のメソッドの説明を参照すること
    /// </remarks>
    void ICommonLearningSeq.ValidateProgramName()
    {
      Config.ValidateProgramName();
    }

    /// <summary>
    /// 名称と値のリストを取得する
    /// </summary>
    /// <remarks>
    /// 継承元のメソッドの説明を参照すること
    /// </remarks>
    /// <returns>名称と値のリスト</returns>
    public KeyValueList<string, string> GetNameAndValues()
    {
      // Config entries come first with the "Config" prefix, then the cut result's begin date and
      // the relearning ids joined by commas, e.g. "M1,M2".
      var lis = new KeyValueList<string, string>();
      lis.AddRange( Config.GetNameAndValues( "Config" ) );
      lis.Add( "LastCutResult.BeginDate", this.LastCutResult.BeginDate.ToYYMMDD_HHMMSS( false ) );
      lis.Add( "ReLearningMcIds", this.ReLearningMcIds.JoinStr( "," ) );
      return lis;
    }

    // ===========================================================================
    // 設定の読み書き
    // ===========================================================================

    /// <summary>
    /// 設定・情報を更新する
    /// </summary>
    public void RefreshConfigAndInfo()
    {
      // The whole refresh runs inside a progress display, and every caller (constructor, machine
      // or learning selection, reload) goes through it.
      Skin.Progress( ResStr( 6 ), ( ) =>
      {
        // 設定検証
        Validate();

        // 初期化
        LastCutResult = new CutResult();
        // Pending relearning requests are dropped on every refresh, so they only last until the
        // next selection or reload.
        ReLearningMcIds.Clear();

        // 名前がない場合は決めておく
        if ( Config.ProgramName.IsNullOrEmpty() )
        {
          Config.SetDefaultProgramName();
        }

        // 初期化の場合はdateを適当に
        if ( Config.DateMax.IsDefault() )
        {
          // An unset end date defaults to midnight of yesterday.
          Config.DateMax = DateTime.Now.Date - 1.Day();
        }

        // 初期化の場合はdateを適当に
        if ( Config.DateMin.IsDefault() )
        {
          // The start date defaults to one year before the end date, and `Validate` then runs
          // again so it sees the filled-in name and dates.
          Config.DateMin = Config.DateMax.AddYears( -1 );
        }

        // 設定検証
        Validate();

        // 選択機種がなければ終了
        var mcId = Config.McIds.FirstOrDefault( "" );
        // With no machine selected, `LastCutResult` stays the empty result set above.
        if ( mcId.IsNullOrEmpty() )
        {
          return;
        }

        // 加工終了を取得
        List<ProcessEnd> processEnds = GetProcessEnds( mcId );
        if ( processEnds.IsNullOrEmpty() )
        {
          return;
        }

        // 先頭の加工終了時間から、CutResultを読み込む
        var tmp = SearchResult.ReadCutResult( Mcs.FirstOrDefault( x => x.McId == mcId, new MachineInfo() ), processEnds.First().StartDate );
        // After `GetProcessEnds` sorting, the first entry is the latest start, so the cut result
        // at that start is read; an id missing from `Mcs` is passed as a new `MachineInfo`, and
        // only `Item1` of the tuple is kept.
        LastCutResult = tmp.Item1;

      } );
    }

    /// <summary>
    /// 加工終了を取得する
    /// </summary>
    /// <param name="mcId">機種ID</param>
    /// <returns>加工終了リスト</returns>
    private List<ProcessEnd> GetProcessEnds( string mcId )
    {
      // 加工終了取得
      ProcessEndSearchCondition condition = new();
      // Searches one machine's process ends over the past year up to now.
      condition.McIdFilterEnabled = true;
      condition.SelectedMcIdList = List.New( mcId );
      condition.FromDate = 1.Year().Ago();
      condition.ToDate = DateTime.Now;

      // 降順でEndDate
      condition.SortColumn = "EndDate";
      // The server is asked for 100 rows, newest `EndDate` first.
      condition.Acending = false;

      // 自動は100件読込
      var pes = Program.Viewer.Service.SearchDwhProcessEnd( condition, 100, 0 ).ResultList.Cast<ProcessEnd>().ToList();
      // The rows are then re-sorted by `StartDate`, descending, so callers that take `First` get
      // the latest start rather than the latest end.
      pes.Sort( ( ProcessEnd x, ProcessEnd y ) => y.StartDate.CompareTo( x.StartDate ) );


      // Invalid entries are removed only after sorting, so the result may hold fewer than 100
      // rows.
      return pes.RemoveInvalidProcessEnd();
    }

    /// <summary>
    /// 機種選択する
    /// </summary>
    public void SelectMc( IWin32Window owner )
    {
      // Preselects the machines already in `Config`; configured ids missing from `Mcs` are not
      // offered again.
      var items = Mcs.Where( x => Config.McIds.Contains( x.McId ) ).ToList();

      // 機種選択画面
      // 上限なしの仕様
      items = Mcs.SelectItemsAndSuccess( owner, false, items, false, int.MaxValue, true, null, false, 6, true ).IfFailThenCancel();

      // 大分類ごとにマルチ自動学習を分けてるので大分類が混じらないよう選択を絞る
      var majorTypes = items.ToList( x => x.MajorType ).Distinct().ToList();
      // A mix of major types keeps only the first selected item's type, e.g. X(A), Y(B), Z(A)
      // becomes X and Z, and a message names the kept type.
      if ( majorTypes.Count > 1 )
      {
        var majorType = majorTypes.First();
        MsgBox.Show( ResStr( 7 ).FormatStr( majorType.Name() ) );
        items = items.Where( x => x.MajorType == majorType ).ToList();
      }

      // 機種IDを設定
      Config.McIds = items.ToList( x => x.McId );

      // 最終加工終了は上書き
      RefreshConfigAndInfo();
    }

    // 名前はまんま、対象機種を設定するが、機種の選択は大分類同士は不可。
    // (別の大分類の場合、大分類の変更になるので、ダイアログでメッセージ表示有)

    /// <summary>
    /// 学習を選択する
    /// </summary>
    public void SelectLearning( Form owner )
    {
      // The selection dialog is given the machine dictionary and the current learning id.
      var frm = new MultiAutoLearningSelectForm( McDic, Config.Id );
      frm.ShowDialogAndDispose().IfNotOkThenCancel();
      // `Config` and `PrevConfig` both take the chosen learning, so `Learn` sees no added or
      // removed machines until the user edits.
      Config.CopyFrom( frm.SelectedItem.GetConfig() );
      PrevConfig.CopyFrom( Config );
      Info.CopyFrom( frm.SelectedItem.GetInfo() );
      RefreshConfigAndInfo();

    }
    /// <summary>
    /// 学習を再確認する
    /// </summary>
    public void RefreshLearning()
    {
      // 変更に気づかなかった場合用
      if ( Config.Equals( PrevConfig ).Not() )
      {
        // Asks before unsent edits, seen as a difference from `PrevConfig`, are overwritten by the
        // stored copy.
        MsgBox.Show( ResStr( 8 ), Program.Name, MsgBoxButtons.OkCancel ).IfNotOkThenCancel();
      }

      // Looks up the stored learning by `Id`; when none matches, the current `Config` is kept but
      // still becomes the new `PrevConfig`.
      var al = Program.Viewer.Service.GetAiMultiAutoLearnings().FirstOrDefault( x => x.Id == Config.Id );
      if ( al != null )
      {
        Config.CopyFrom( al.GetConfig() );
        Info.CopyFrom( al.GetInfo() );
      }

      // PrevConfigを記録しておく
      PrevConfig.CopyFrom( Config );

      // 設定・情報を更新する
      RefreshConfigAndInfo();
    }

    /// <summary>
    /// 学習設定を編集する
    /// </summary>
    /// <param name="owner"> 親ウィンドウ </param>
    public void EditConfig( IWin32Window owner )
    {
      // The edit dialog works directly on this sequence's `Config` through `this`.
      new MultiAutoLearningConfigForm( this ).ShowDialogAndDispose().IfNotOkThenCancel();
    }
    /// <summary>
    /// 表示名
    /// </summary>
    public string DisplayName
    {
      // The display name is kept in `Config`, so it is sent and compared along with the other
      // settings.
      get { return Config.DisplayName; }
      set { Config.DisplayName = value; }
    }

    /// <summary>
    /// 表示名が入力できるかどうか
    /// </summary>
    bool ICommonLearningSeq.DisplayNameVisible => true;


    /// <summary>
    /// 表示名を検証する
    /// </summary>
    public void ValidateDisplayName()
    {
      Config.ValidateDisplayName();
    }

    /// <summary>
    /// 傾向コード情報を検証する
    /// </summary>
    public void ValidateTrendInfos()
    {
      Config.ValidateTrendInfos( this );
    }

    /// <summary>
    /// 傾向コード情報を更新する
    /// </summary>
    public void RefreshTrendInfos()
    {
      Config.RefreshTrendInfos( this );
    }

    /// <summary>
    /// 切削結果から有効な傾向情報を取得する
    /// </summary>
    public List<CutResultTrendInfo> GetValidTrendInfos()
    {
      // Depends on `LastCutResult`, which is the empty result when no machine or no process end
      // was found.
      return SearchResult.GetValidTrendInfos( LastCutResult );
    }

    /// <summary>
    /// モデル評価を表示するかどうか
    /// </summary>
    public bool ModelEvaluationVisible => true;

    /// <summary>
    /// 学習設定
    /// </summary>
    public MultiAutoLearningConfig Config { get; } = new();

    /// <summary>
    /// 前回の学習設定
    /// </summary>
    public MultiAutoLearningConfig PrevConfig { get; } = new();

    /// <summary>
    /// 学習情報
    /// </summary>
    public MultiAutoLearningInfo Info { get; } = new();

    /// <summary>
    /// 最後加工終了
    /// </summary>
    public CutResult LastCutResult { get; private set; } = new();

    /// <summary>
    /// 再学習含める機種
    /// </summary>
    public List<string> ReLearningMcIds { get; set; } = new();

    /// <summary>
    /// 学習フォーム
    /// </summary>
    private MultiAutoLearningForm Form { get; }

    /// <summary>
    /// 機種情報のキャッシュ
    /// </summary>
    private Pre<Dictionary<string, MachineInfo>> PreMcDic { get; }

    /// <summary>
    /// リソース文字列を取得する
    /// </summary>
    /// <param name="no">番号</param>
    /// <returns>リソース文字列</returns>
    private static string ResStr( int no )
    {
      // Strings are looked up by this class's name and a number, so each number above picks one
      // message.
      return ViewerPlugin.ResStr.Get( nameof( MultiAutoLearningSeq ), no );
    }
  }
}
