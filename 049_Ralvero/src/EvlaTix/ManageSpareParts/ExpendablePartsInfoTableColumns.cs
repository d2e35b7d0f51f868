/*
 * Describes the columns of the spare-parts grid. Each property carries a GridDisplay attribute
 * that gives its resource number, column order and layout flags. GetInfos reads those attributes
 * through GridDisplayInfo.GetDisplayColumns, passing the viewer service's account length unit. It
 * pairs each column info with two flags that mark the storing-image and retrieving-image columns.
 */
using EvlaTix.KMV.DataSources;
using Ralvero.Common.Data;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Prog = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.ManageSpareParts
{
#pragma warning disable IDE1006
    /// <summary>
    /// Cost uses the .NET numeric pattern #,0.####, so 1234.5 shows as 1,234.5 with at most four
    /// decimals. Stock and StockShortageThreshold use #,0, so 12000 shows as 12,000.
    /// </summary>
    public class ExpendablePartsInfoTableColumns : ColumnsBase
    {
        /// <summary>
        /// This is a marker placed in the Format slot instead of a numeric pattern. GetInfos
        /// compares Format against it to flag the storing-image column.
        /// </summary>
        public const string InImageFormatTag = "IN_IMAGE";
        /// <summary>
        /// This marker flags the retrieving-image column. The two tags must differ, or both flags
        /// would be raised for each image column.
        /// </summary>
        public const string OutImageFormatTag = "OUT_IMAGE";
        #region プロパティ

        /// <summary>
        /// This column is hidden and marked as detail. Resource and ColumnOrder rise together from
        /// 1 to 21, and only the first nine columns are frozen.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 1, ColumnOrder = 1, IsDisplay = false, IsFrozen = true)]
        public string Id { get; set; }

        /// <summary>パーツ名称</summary>
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 2, IsDisplay = true, IsFrozen = true)]
        public string PartsName { get; set; }

        /// <summary>メーカー名称</summary>
        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 3, IsDisplay = true, IsFrozen = true)]
        public string PartsMaker { get; set; }

        /// <summary>部品番号</summary>
        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 4, IsDisplay = true, IsFrozen = true)]
        public string PartsNo { get; set; }

        /// <summary>単価</summary>
        [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 5, IsDisplay = true, IsFrozen = true, IsRight = true, Format = "#,0.####")]
        public double Cost { get; set; }

        /// <summary>通貨名称</summary>
        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 6, IsDisplay = true, IsFrozen = true)]
        public string CurrencySymbol { get; set; }

        /// <summary>在庫数</summary>
        [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 7, IsDisplay = true, IsFrozen = true, IsRight = true, Format = "#,0")]
        public int Stock { get; set; }

        /// <summary>入庫アイコン</summary>
        [GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 8, IsDisplay = true, IsFrozen = true, IsCenter = true, Format = InImageFormatTag)]
        public Image StoringImg { get; set; }

        /// <summary>出庫アイコン</summary>
        [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 9, IsDisplay = true, IsFrozen = true, IsCenter = true, Format = OutImageFormatTag)]
        public Image RetrievingImg { get; set; }

        /// <summary>在庫不足閾値</summary>
        [GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 10, IsDisplay = true, IsRight = true, Format = "#,0")]
        public int StockShortageThreshold { get; set; }

        /// <summary>
        /// From StockShortageThreshold on, columns are not frozen. These location and warehouse
        /// columns set no Format or alignment flag.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 11, IsDisplay = true)]
        public string Country { get; set; }

        [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 12, IsDisplay = true)]
        public string Company { get; set; }

        [GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 13, IsDisplay = true)]
        public string Factory { get; set; }

        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 14, IsDisplay = true)]
        public string WarehouseName { get; set; }

        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 15, IsDisplay = true)]
        public string WarehouseCode { get; set; }

        [GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 16, IsDisplay = true)]
        public string WarehouseManagerMailAddress { get; set; }

        /// <summary>対象機械</summary>
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 17, IsDisplay = true)]
        public string TargetMcNames { get; set; }

        /// <summary>スペック書</summary>
        [GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 18, IsDisplay = true)]
        public string SpecPdfFileName { get; set; }

        /// <summary>仕入先名称</summary>
        [GridDisplay(IsDetail = false, Resource = 19 , ColumnOrder = 19, IsDisplay = true)]
        public string SupplierName { get; set; }

        /// <summary>仕入先電話番号</summary>
        [GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 20, IsDisplay = true)]
        public string SupplierTell { get; set; }

        /// <summary>仕入先メールアドレス</summary>
        [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 21, IsDisplay = true)]
        public string SupplierMailAddress { get; set; }

        #endregion プロパティ

        /// <summary>
        /// Returns null for every graph item.
        /// </summary>
        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo) => null;

        /// <summary>
        /// IsU is true only where Format equals InImageFormatTag, and IsHide only where it equals
        /// OutImageFormatTag. The unit argument is null when Viewer.Service is null.
        /// </summary>
        public static List<(GridDisplayInfo Info, bool IsU, bool IsHide)> GetInfos() => 
            GridDisplayInfo.GetDisplayColumns(typeof(ExpendablePartsInfoTableColumns), Prog.Viewer.Service?.AccountLengthUnit)
                .ToList(x => (x, x.Format == InImageFormatTag, x.Format == OutImageFormatTag));

    }
#pragma warning restore IDE1006
}
