using AlchemySharp;


/// <summary>
/// DB テーブル HobExpressionInfos のクラスであり、同テーブルへの T-SQLを
/// コントロールするための情報を備えています。
/// </summary>
public class HobExpressionInfosTable : ConcreteTable
{
  /// <summary>
  /// The row model is created once per table object. Nothing in this class reads it, so removing or
  /// renaming the model type only breaks compilation here.
  /// </summary>
  private readonly GalleVio.SqlServerModel.HobExpressionInfo DataModel
    = new GalleVio.SqlServerModel.HobExpressionInfo();

  //----------------------------------
  //  Constructor
  //----------------------------------
  #region constructors

  /// <summary>
  /// 適切な接続情報が付加されていない、当クラスのインスタンスを作成します。
  /// テーブル HobExpressionInfos の各カラムの情報が付加されます。
  /// </summary>
  public HobExpressionInfosTable() : base("HobExpressionInfos") { }

  /// <summary>
  /// Use this overload when the same column layout sits under another table name. Every accessor
  /// below still looks up its fixed column name, so the other table must have columns with exactly
  /// these names.
  /// </summary>
  public HobExpressionInfosTable(
    string tableName)
    : base(tableName)
  { }

  #endregion constructors

  //----------------------------------
  //  Definitions
  //----------------------------------
  #region table defs

  /// <summary>
  /// テーブル HobExpressionInfos のカラム Id を取得します。
  /// </summary>
  public Column Id { get { return this["Id"]; } }

  /// <summary>
  /// テーブル HobExpressionInfos のカラム WorkMaterial を取得します。
  /// </summary>
  public Column WorkMaterial { get { return this["WorkMaterial"]; } }

  /// <summary>
  /// テーブル HobExpressionInfos のカラム ToolSubstrate を取得します。
  /// </summary>
  public Column ToolSubstrate { get { return this["ToolSubstrate"]; } }

  /// <summary>
  /// テーブル HobExpressionInfos のカラム CutterTempExp を取得します。
  /// </summary>
  public Column CutterTempExp { get { return this["CutterTempExp"]; } }

  /// <summary>
  /// テーブル HobExpressionInfos のカラム AfterImpVExp を取得します。
  /// </summary>
  public Column AfterImpVExp { get { return this["AfterImpVExp"]; } }

  /// <summary>
  /// テーブル HobExpressionInfos のカラム WorkMaterialsStr を取得します。
  /// </summary>
  public Column WorkMaterialsStr { get { return this["WorkMaterialsStr"]; } }

  #endregion table defs
}

/// <summary>
/// Holds the plain name strings for HobExpressionInfos, for code that needs text rather than Column
/// objects. Each string must match the literal in the same-named accessor of
/// HobExpressionInfosTable. If a column is renamed, change both places together, because nothing
/// ties them at compile time.
/// </summary>
public class HobExpressionInfosTableNames
{
  /// <summary>
  /// This always gives the default table name. It does not follow a name passed to the
  /// HobExpressionInfosTable(string) constructor.
  /// </summary>
  public string Table { get { return "HobExpressionInfos"; } }
  public string Id { get { return "Id"; } }
  public string WorkMaterial { get { return "WorkMaterial"; } }
  public string ToolSubstrate { get { return "ToolSubstrate"; } }
  /// <summary>
  /// CutterTempExp and AfterImpVExp are only names here. Whatever the columns hold is read and
  /// interpreted elsewhere.
  /// </summary>
  public string CutterTempExp { get { return "CutterTempExp"; } }
  public string AfterImpVExp { get { return "AfterImpVExp"; } }
  public string WorkMaterialsStr { get { return "WorkMaterialsStr"; } }

  //==============
  // Constructor
  //==============
  #region Constructor

  private readonly GalleVio.SqlServerModel.HobExpressionInfo DataModel
    = new GalleVio.SqlServerModel.HobExpressionInfo();

  #endregion
}
