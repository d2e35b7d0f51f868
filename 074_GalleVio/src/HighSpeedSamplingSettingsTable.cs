using AlchemySharp;


/// <summary>
/// DB テーブル HighSpeedSamplingSettings のクラスであり、同テーブルへの T-SQLを
/// コントロールするための情報を備えています。
/// </summary>
public class HighSpeedSamplingSettingsTable : ConcreteTable
{
  /// <summary>
  /// The row model is created once per table object. Nothing in this class reads it.
  /// </summary>
  private readonly GalleVio.SqlServerModel.HighSpeedSamplingSetting DataModel
    = new GalleVio.SqlServerModel.HighSpeedSamplingSetting();

  //----------------------------------
  //  Constructor
  //----------------------------------
  #region constructors

  /// <summary>
  /// 適切な接続情報が付加されていない、当クラスのインスタンスを作成します。
  /// テーブル HighSpeedSamplingSettings の各カラムの情報が付加されます。
  /// </summary>
  public HighSpeedSamplingSettingsTable() : base("HighSpeedSamplingSettings") { }

  /// <summary>
  /// Use this overload for another table with the same layout. The column accessors below keep
  /// their fixed names regardless of the table name given.
  /// </summary>
  public HighSpeedSamplingSettingsTable(
    string tableName)
    : base(tableName)
  { }

  #endregion constructors

  //----------------------------------
  //  Definitions
  //----------------------------------
  #region table defs

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム Id を取得します。
  /// </summary>
  public Column Id { get { return this["Id"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム Country を取得します。
  /// </summary>
  public Column Country { get { return this["Country"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム Company を取得します。
  /// </summary>
  public Column Company { get { return this["Company"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム Factory を取得します。
  /// </summary>
  public Column Factory { get { return this["Factory"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム Building を取得します。
  /// </summary>
  public Column Building { get { return this["Building"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム LineName を取得します。
  /// </summary>
  public Column LineName { get { return this["LineName"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム EquipmentName を取得します。
  /// </summary>
  public Column EquipmentName { get { return this["EquipmentName"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム McId を取得します。
  /// </summary>
  public Column McId { get { return this["McId"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム UpdateTime を取得します。
  /// </summary>
  public Column UpdateTime { get { return this["UpdateTime"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム SettingName を取得します。
  /// </summary>
  public Column SettingName { get { return this["SettingName"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム WorkPartsNo を取得します。
  /// </summary>
  public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム ProcessName を取得します。
  /// </summary>
  public Column ProcessName { get { return this["ProcessName"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム MainPrgNo を取得します。
  /// </summary>
  public Column MainPrgNo { get { return this["MainPrgNo"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム IsEnabled を取得します。
  /// </summary>
  public Column IsEnabled { get { return this["IsEnabled"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム IsEnabledThreshold を取得します。
  /// </summary>
  public Column IsEnabledThreshold { get { return this["IsEnabledThreshold"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム MeasDeviceTypeInt を取得します。
  /// </summary>
  public Column MeasDeviceTypeInt { get { return this["MeasDeviceTypeInt"]; } }

  /// <summary>
  /// テーブル HighSpeedSamplingSettings のカラム DetailsByte を取得します。
  /// </summary>
  public Column DetailsByte { get { return this["DetailsByte"]; } }

  #endregion table defs
}

/// <summary>
/// Holds the plain name strings for HighSpeedSamplingSettings. Each string must match the literal
/// in the matching HighSpeedSamplingSettingsTable accessor, since the two lists are kept in step by
/// hand.
/// </summary>
public class HighSpeedSamplingSettingsTableNames
{
  /// <summary>
  /// This always gives the default table name, even when the table object was built with another
  /// name.
  /// </summary>
  public string Table { get { return "HighSpeedSamplingSettings"; } }
  public string Id { get { return "Id"; } }
  public string Country { get { return "Country"; } }
  public string Company { get { return "Company"; } }
  public string Factory { get { return "Factory"; } }
  public string Building { get { return "Building"; } }
  public string LineName { get { return "LineName"; } }
  public string EquipmentName { get { return "EquipmentName"; } }
  /// <summary>
  /// McId and the location columns keep the same spelling as in
  /// LatestHobCuttingConditionsTableNames, so both tables can be matched on these names.
  /// </summary>
  public string McId { get { return "McId"; } }
  public string UpdateTime { get { return "UpdateTime"; } }
  public string SettingName { get { return "SettingName"; } }
  public string WorkPartsNo { get { return "WorkPartsNo"; } }
  public string ProcessName { get { return "ProcessName"; } }
  public string MainPrgNo { get { return "MainPrgNo"; } }
  public string IsEnabled { get { return "IsEnabled"; } }
  public string IsEnabledThreshold { get { return "IsEnabledThreshold"; } }
  /// <summary>
  /// The Int and Byte endings are part of the stored column names and must be kept as written.
  /// </summary>
  public string MeasDeviceTypeInt { get { return "MeasDeviceTypeInt"; } }
  public string DetailsByte { get { return "DetailsByte"; } }

  //==============
  // Constructor
  //==============
  #region Constructor

  private readonly GalleVio.SqlServerModel.HighSpeedSamplingSetting DataModel
    = new GalleVio.SqlServerModel.HighSpeedSamplingSetting();

  #endregion
}
