using AlchemySharp;


/// <summary>
/// DB テーブル TargetCutterTempInfos のクラスであり、同テーブルへの T-SQLを
/// コントロールするための情報を備えています。
/// </summary>
public class TargetCutterTempInfosTable : ConcreteTable
{
  /// <summary>
  /// The row model is created once per table object. Nothing in this class reads it.
  /// </summary>
  private readonly GalleVio.SqlServerModel.TargetCutterTempInfo DataModel
    = new GalleVio.SqlServerModel.TargetCutterTempInfo();

  //----------------------------------
  //  Constructor
  //----------------------------------
  #region constructors

  /// <summary>
  /// 適切な接続情報が付加されていない、当クラスのインスタンスを作成します。
  /// テーブル TargetCutterTempInfos の各カラムの情報が付加されます。
  /// </summary>
  public TargetCutterTempInfosTable() : base("TargetCutterTempInfos") { }

  /// <summary>
  /// Use this overload when the same column layout is stored under another name. The accessors
  /// still look up fixed names, so those columns must exist with exactly these names in the other
  /// table.
  /// </summary>
  public TargetCutterTempInfosTable(
    string tableName)
    : base(tableName)
  { }

  #endregion constructors

  //----------------------------------
  //  Definitions
  //----------------------------------
  #region table defs

  /// <summary>
  /// テーブル TargetCutterTempInfos のカラム Id を取得します。
  /// </summary>
  public Column Id { get { return this["Id"]; } }

  /// <summary>
  /// テーブル TargetCutterTempInfos のカラム No を取得します。
  /// </summary>
  public Column No { get { return this["No"]; } }

  /// <summary>
  /// テーブル TargetCutterTempInfos のカラム JpName を取得します。
  /// </summary>
  public Column JpName { get { return this["JpName"]; } }

  /// <summary>
  /// テーブル TargetCutterTempInfos のカラム EnName を取得します。
  /// </summary>
  public Column EnName { get { return this["EnName"]; } }

  /// <summary>
  /// テーブル TargetCutterTempInfos のカラム RoughTemp を取得します。
  /// </summary>
  public Column RoughTemp { get { return this["RoughTemp"]; } }

  /// <summary>
  /// テーブル TargetCutterTempInfos のカラム FinishingTemp を取得します。
  /// </summary>
  public Column FinishingTemp { get { return this["FinishingTemp"]; } }

  #endregion table defs
}

/// <summary>
/// Holds the plain name strings for TargetCutterTempInfos. Each string must stay identical to the
/// literal in the matching TargetCutterTempInfosTable accessor, since the two lists are kept in
/// step by hand.
/// </summary>
public class TargetCutterTempInfosTableNames
{
  /// <summary>
  /// This always gives the default table name, even when the table object was built with another
  /// name.
  /// </summary>
  public string Table { get { return "TargetCutterTempInfos"; } }
  public string Id { get { return "Id"; } }
  public string No { get { return "No"; } }
  public string JpName { get { return "JpName"; } }
  public string EnName { get { return "EnName"; } }
  /// <summary>
  /// RoughTemp and FinishingTemp keep the same names as in the column accessors, so a query built
  /// from either class refers to the same column.
  /// </summary>
  public string RoughTemp { get { return "RoughTemp"; } }
  public string FinishingTemp { get { return "FinishingTemp"; } }

  //==============
  // Constructor
  //==============
  #region Constructor

  private readonly GalleVio.SqlServerModel.TargetCutterTempInfo DataModel
    = new GalleVio.SqlServerModel.TargetCutterTempInfo();

  #endregion
}
