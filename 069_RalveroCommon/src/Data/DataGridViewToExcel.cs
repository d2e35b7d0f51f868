/*
 * Exports DataGridViewEx grids to xlsx worksheets with EPPlus. The two file-level Write overloads
 * run the work through Progress, which either shows a cancelable progress dialog or runs directly
 * with null args, and write into the workbook that ExcelEPPlus.Write opens. The per-sheet Write
 * fills header and body cells shifted by OffsetRow and OffsetCol, with columns placed by
 * DisplayIndex. It then sets column widths, borders and merges from CellSpans, raises SheetWritten
 * and finally patches the data bar XML. The Support flags and offsets are read while each sheet is
 * written, so set them before calling Write.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using OfficeOpenXml;
using OfficeOpenXml.ConditionalFormatting;
using OfficeOpenXml.Style;

namespace Ralvero.Common.Data
{
    public class DataGridViewToExcel
    {
        /// <summary>
        /// When true, the grid cell's own Style.BackColor is copied if it is neither Empty nor
        /// Transparent. Cell.Style is read rather than InheritedStyle, so colours set only on row,
        /// column or grid defaults are not exported; the same holds for CellForeColorSupport.
        /// </summary>
        public bool CellBackColorSupport { get; set; }
        public bool CellForeColorSupport { get; set; }

        /// <summary>
        /// When true, thin borders go on all four sides of every cell from the first header row to
        /// the last body row.
        /// </summary>
        public bool CellLineSupport { get; set; }

        /// <summary>
        /// When true, columns are auto-fitted with a minimum width of 10. When false, the width is
        /// the grid pixel width divided by 6, so 120 px becomes 20.
        /// </summary>
        public bool ColumnAutoFitSupport { get; set; } = true;

        /// <summary>
        /// When true, body cells of the bar chart cell types get an Excel data bar scaled to that
        /// cell's own axis range.
        /// </summary>
        public bool DataBarSupport { get; set; } = true;

        public bool CellWrapSupport { get; set; } = true;
        /// <summary>
        /// When false, Progress passes null, and the per-sheet Write then does no cancellation
        /// checks.
        /// </summary>
        public bool CanShowProgress { get; set; }
        /// <summary>
        /// OffsetCol and OffsetRow shift all output right and down; 0 and 0 start the header at A1.
        /// </summary>
        public int OffsetCol { get; set; }
        public int OffsetRow { get; set; }
        /// <summary>
        /// Raised once per sheet, after cells, widths, borders and merges but before
        /// SetBarFullScale, so data bars a handler adds are also patched. The empty delegate lets
        /// Invoke run without a null check.
        /// </summary>
        public event EventHandler<ExcelSheetWrittenEventArgs> SheetWritten = delegate { };

        /// <summary>
        /// Writes one grid into the first worksheet of the file.
        /// </summary>
        public void Write(DataGridViewEx dgv, FileInfo file)
        {
            Progress(args =>
            {
                BoolMixIn.IfFalseThenException(
                    ExcelEPPlus.Write(file.FullName, wb => { Write(dgv, wb.Worksheets[1], args); }));
            });
        }

        /// <summary>
        /// With CanShowProgress, runs the action inside Skin.CancelableProgress titled ResStr(1)
        /// and hands on its args as the cancellation source. Otherwise it passes null.
        /// </summary>
        private void Progress(Action<SkinCancelableProgressArgs> action)
        {
            if (CanShowProgress)
            {
                Skin.CancelableProgress(ResStr(1), args => action(args));
            }
            else
            {
                action(null);
            }
        }

        /// <summary>
        /// Each dictionary entry becomes one sheet, named by its key, in the dictionary's
        /// enumeration order. The first entry reuses Worksheets[1].
        /// </summary>
        public void Write(Dictionary<string, DataGridViewEx> nameDgvSet,
            FileInfo file)
        {
            Progress(args =>
            {
                BoolMixIn.IfFalseThenException(
                    ExcelEPPlus.Write(file.FullName, wb =>
                    {
                        var sheet = wb.Worksheets[1];
                        foreach (var ((name, dgv), i) in nameDgvSet.ToList().AndIndex())
                        {
                            sheet.Name = name;

                            Write(dgv, sheet, args);
                            // The sheet advances only between grids, so no empty trailing sheet is
                            // added. With 3 grids it advances after indexes 0 and 1.
                            if (i != nameDgvSet.Count - 1)
                            {
                                // Takes the following existing sheet or, when Next gives null,
                                // adds one with an empty name; the next pass renames it.
                                sheet = sheet.Next() ??
                                        EPPlusMixIn.Add(wb.Worksheets, "");
                            }
                        }
                    }));
            });
        }

        /// <summary>Asks where to write the grids (starting at file), writes them a sheet each; the file written, empty when the user cancels</summary>
        public string SelectAndWrites(Dictionary<string, DataGridViewEx> nameDgvSet, FileInfo file)
        {
            var path = Utils.SelectWriteFile(null, "xlsx", file?.FullName ?? "");
            if (string.IsNullOrEmpty(path))
                return "";
            Write(nameDgvSet, new FileInfo(path));
            return path;
        }

        public void Write(DataGridViewEx dgv, ExcelWorksheet sheet,
            ICancellationPending cancel = null)
        {
            // A visible header takes one row, so body rows move down by one.
            int colInsertHeaderRow = dgv.ColumnHeadersVisible ? 1 : 0;

            if (dgv.ColumnHeadersVisible)
            {
                //填充表头文本                     
                int r = 1 + OffsetRow;
                for (int c = 0; c < dgv.ColumnCount; c++)
                {
                    var col = dgv.Columns[c];
                    // DisplayIndex rather than the collection index keeps the on-screen column
                    // order. DisplayIndex 2 with OffsetCol 0 gives Excel column 3 (C).
                    int dc = col.DisplayIndex + 1 + OffsetCol;
                    sheet.WriteCell(r, dc, col.HeaderText);

                    sheet.Cells[r, dc].Style.WrapText =
                        IsColumnHeaderWrap(dgv, c);
                    sheet.Cells[r, dc].Style.VerticalAlignment =
                        ExcelVerticalAlignment.Center;
                    sheet.Cells[r, dc].Style.HorizontalAlignment =
                        ExcelHorizontalAlignment.Center;
                }
            }

            foreach (DataGridViewRow row in dgv.Rows)
            {
                // Grid row 0 with a visible header and OffsetRow 0 lands on Excel row 2.
                int r = row.Index + colInsertHeaderRow + 1 + OffsetRow;
                // Hidden grid rows are still written, but the sheet row is hidden.
                if (row.Visible.Not())
                {
                    sheet.Row(r).Hidden = true;
                }
                for (int c = 0; c < dgv.ColumnCount; c++)
                {
                    var col = dgv.Columns[c];
                    int dc = col.DisplayIndex + 1 + OffsetCol;
                    var cell = row.Cells[c];

                    var ra = new ExcelAddress(r, dc, r, dc);
                    if (DataBarSupport)
                    {
                        CreateDataBar(sheet, ra, cell);
                    }


                    #region 填入单元格

                    // DateTime, DateTimeOffset and bool values are converted only when the cell
                    // has a format string. Dates become OLE Automation numbers so the number
                    // format set below renders them; DateTimeOffset keeps its DateTime part and
                    // drops the offset; bool becomes 1 or -1. Without a format, the raw value goes
                    // to WriteCell.
                    var x = cell.Value;
                    //DateTime类型输出
                    if (x is DateTime dt &&
                        cell.InheritedStyle.Format.IsNullOrEmpty().Not())
                    {
                        sheet.WriteCell(r, dc, dt.ToOADate());
                    }
                    else if (x is DateTimeOffset dto &&
                             cell.InheritedStyle.Format.IsNullOrEmpty().Not())
                    {
                        sheet.WriteCell(r, dc, dto.DateTime.ToOADate());
                    }
                    else if (x is bool b &&
                             cell.InheritedStyle.Format.IsNullOrEmpty().Not())
                    {
                        sheet.WriteCell(r, dc, b ? 1 : -1);
                    }
                    else
                    {
                        sheet.WriteCell(r, dc, x);
                    }

                    #endregion

                    #region 格式

                    // The grid's format string goes into Excel unchanged, so it only renders as
                    // intended where .NET and Excel format syntax agree.
                    if (cell.InheritedStyle.Format.IsNullOrEmpty().Not())
                    {
                        sheet.Cells[r, dc].Style.Numberformat.Format =
                            cell.InheritedStyle.Format;
                    }

                    // Only body cells are touched here; header wrap is set from the header cell
                    // style in the loop above.
                    if (CellWrapSupport)
                    {
                        bool isWrap = IsCellWrap(dgv, row.Index, col.Index);
                        if (sheet.Cells[r, dc].Style.WrapText != isWrap)
                        {
                            sheet.Cells[r, dc].Style.WrapText =
                                IsCellWrap(dgv, row.Index, col.Index);
                        }
                    }

                    // Empty and Transparent are skipped so the Excel default fill stays.
                    if (CellBackColorSupport &&
                        cell.Style.BackColor.EqualsAny(Color.Empty,
                            Color.Transparent).Not())
                    {
                        sheet.Cells[r, dc].Style
                            .SetBackColor(cell.Style.BackColor);
                    }

                    if (CellForeColorSupport &&
                        cell.Style.ForeColor.EqualsAny(Color.Empty,
                            Color.Transparent).Not())
                    {
                        sheet.Cells[r, dc].Style
                            .SetFontColor(cell.Style.ForeColor);
                    }

                    sheet.Cells[r, dc].Style.VerticalAlignment =
                        ExcelVerticalAlignment.Center;

                    // Uses InheritedStyle alignment; NotSet maps to Left.
                    sheet.Cells[r, dc].Style.HorizontalAlignment =
                        DgvAlignmentToExcelAlignment(cell.InheritedStyle
                            .Alignment);

                    #endregion
                }

                // Cancellation is checked once per row, after all of its columns are written.
                if (cancel != null && cancel.CancellationPending)
                {
                    Program.ThrowCancel();
                }
            }

            // Applies to sheet columns that are not set in the loop below.
            sheet.DefaultColWidth = 5;
            for (int c = 0; c < dgv.ColumnCount; c++)
            {
                var col = dgv.Columns[c];
                int dc = col.DisplayIndex + 1 + OffsetCol;
                if (ColumnAutoFitSupport)
                {
                    sheet.Column(dc).AutoFit(10);
                }
                else
                {
                    sheet.Column(dc).Width = col.Width.ToDbl() / 6;
                }

                // Hidden grid columns are written and sized but hidden in Excel.
                sheet.Column(dc).Hidden = col.Visible.Not();

                if (cancel != null && cancel.CancellationPending)
                {
                    Program.ThrowCancel();
                }
            }

            //EXCEL网格线
            if (CellLineSupport)
            {
                // The range counts all grid rows, hidden ones too. With 10 rows, a header, 4
                // columns and zero offsets it is A1:D11.
                var rg = sheet.Cells[1 + OffsetRow, 1 + OffsetCol,
                    dgv.RowCount + colInsertHeaderRow + OffsetRow,
                    dgv.ColumnCount + OffsetCol];
                rg.Style.Border.Top.Style = ExcelBorderStyle.Thin;
                rg.Style.Border.Left.Style = ExcelBorderStyle.Thin;
                rg.Style.Border.Right.Style = ExcelBorderStyle.Thin;
                rg.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
            }

            // Each span starts at its grid cell and is mapped with the same row and DisplayIndex
            // formulas as the cells.
            foreach (var (cell, span) in dgv.CellSpans)
            {
                int r = cell.RowIndex + colInsertHeaderRow + 1 + OffsetRow;
                // Merges use DisplayIndex, like the cells above. A span width
                // of 1 merges a single cell.
                int c = dgv.Columns[cell.ColumnIndex].DisplayIndex + 1 + OffsetCol;
                // RowSpan 2 and ColSpan 3 at Excel row 2, column 1 merge rows 2–3 across columns
                // 1–3.
                var rg = sheet.Cells[r, c, r + (span.RowSpan - 1),
                    c + (span.ColSpan - 1)];
                rg.Merge = true;
                rg.Style.HorizontalAlignment =
                    DgvAlignmentToExcelAlignment(span.Alignment);
            }

            SheetWritten.Invoke(this, new ExcelSheetWrittenEventArgs(sheet));
            SetBarFullScale(sheet);
        }

        #region 私有函数

        #region Utility

        /// <summary>
        /// Looks up a localized string by section name and number.
        /// </summary>
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("DataGridViewToExcel", no);
        }

        /// <summary>
        /// 转换对齐方式
        /// </summary>
        private ExcelHorizontalAlignment DgvAlignmentToExcelAlignment(
            ContentAlignment align)
        {
            // Keeps only the horizontal part of the alignment; undefined enum values throw.
            return align switch
            {
                ContentAlignment.TopLeft =>
                    ExcelHorizontalAlignment.Left,
                ContentAlignment.TopCenter => ExcelHorizontalAlignment.Center
                ,
                ContentAlignment.TopRight => ExcelHorizontalAlignment.Right,
                ContentAlignment.MiddleLeft =>
                    ExcelHorizontalAlignment.Left,
                ContentAlignment.MiddleCenter => ExcelHorizontalAlignment
                    .Center,
                ContentAlignment.MiddleRight => ExcelHorizontalAlignment.Right,
                ContentAlignment.BottomLeft =>
                    ExcelHorizontalAlignment.Left,
                ContentAlignment.BottomCenter => ExcelHorizontalAlignment
                    .Center,
                ContentAlignment.BottomRight => ExcelHorizontalAlignment.Right,
                _ => throw new ArgumentOutOfRangeException(nameof(align), align,
                    null)
            };
        }

        private ExcelHorizontalAlignment DgvAlignmentToExcelAlignment(
            DataGridViewContentAlignment align)
        {
            // NotSet maps to Left; other values keep only their horizontal part; undefined values
            // throw.
            return align switch
            {
                DataGridViewContentAlignment.NotSet => ExcelHorizontalAlignment
                    .Left,
                DataGridViewContentAlignment.TopLeft => ExcelHorizontalAlignment
                    .Left,
                DataGridViewContentAlignment.TopCenter =>
                    ExcelHorizontalAlignment.Center,
                DataGridViewContentAlignment.TopRight =>
                    ExcelHorizontalAlignment.Right,
                DataGridViewContentAlignment.MiddleLeft =>
                    ExcelHorizontalAlignment.Left,
                DataGridViewContentAlignment.MiddleCenter =>
                    ExcelHorizontalAlignment.Center,
                DataGridViewContentAlignment.MiddleRight =>
                    ExcelHorizontalAlignment.Right,
                DataGridViewContentAlignment.BottomLeft =>
                    ExcelHorizontalAlignment.Left,
                DataGridViewContentAlignment.BottomCenter =>
                    ExcelHorizontalAlignment.Center,
                DataGridViewContentAlignment.BottomRight =>
                    ExcelHorizontalAlignment.Right,
                _ => throw new ArgumentOutOfRangeException(nameof(align), align,
                    null)
            };
        }

        #endregion

        #region Wrap

        /// <summary>
        /// Only an explicit True wraps; NotSet and False do not.
        /// </summary>
        private bool IsColumnHeaderWrap(DataGridViewEx dgv, int col)
        {
            return dgv.Columns[col].HeaderCell.InheritedStyle.WrapMode ==
                   DataGridViewTriState.True;
        }

        /// <summary>
        /// Fixed numeric bounds make the bar length relative to this cell's axis rather than to
        /// other cells. When min equals max, the high value becomes max + 1 to keep the range
        /// nonzero: min 0, max 0 gives low 0, high 1.
        /// </summary>
        private void CreateDataBar(ExcelWorksheet sheet, ExcelAddress address,
            double min, double max, Color c)
        {
            var dtb = sheet.ConditionalFormatting.AddDatabar(address, c);

            //固定Z轴，使最后展现时固定从Excle最左端展现
            dtb.HighValue.Type = eExcelConditionalFormattingValueObjectType.Num;
            dtb.LowValue.Type = eExcelConditionalFormattingValueObjectType.Num;
            dtb.HighValue.Value = max.EqualsAny(min) ? max + 1 : max;
            dtb.LowValue.Value = min;
        }

        /// <summary>
        /// Does nothing for cells that are not bar chart cells; vertical cells use their Y axis,
        /// horizontal cells their X axis.
        /// </summary>
        public void CreateDataBar(ExcelWorksheet sheet, ExcelAddress address,
            DataGridViewCell cell)
        {
            if (cell is DataGridViewVBarChartCell vc)
            {
                CreateDataBar(sheet, address, vc.YAxisMin, vc.YAxisMax,vc.ChartColor);
            }

            if (cell is DataGridViewHBarChartCell hc)
            {
                CreateDataBar(sheet, address, hc.XAxisMin, hc.XAxisMax, hc.ChartColor);
            }
        }

        private bool IsCellWrap(DataGridViewEx dgv, int row, int col)
        {
            // The DataGridView indexer takes the column first, then the row.
            return dgv[col, row].InheritedStyle.WrapMode ==
                   DataGridViewTriState.True;
        }

        /// <summary>
        /// DataBar绘制比例 - MaxLength
        /// </summary>
        private void SetBarFullScale(ExcelWorksheet sheet)
        {
            // XPath 1.0 cannot match elements in a default namespace without a prefix, so "d" is
            // bound to the sheet XML's namespace.
            var nm = new System.Xml.XmlNamespaceManager(sheet.WorksheetXml
                .NameTable);
            nm.AddNamespace("d",
                sheet.WorksheetXml.DocumentElement.NamespaceURI);
            var tns = sheet.WorksheetXml.SelectNodes("//d:dataBar", nm);
            // Patches every dataBar element on the sheet, including ones not made by this class.
            foreach (System.Xml.XmlElement d in tns)
            {
                // Bar lengths run from 0% to 100% of the cell width, so a value at the low bound
                // shows no bar and one at the high bound fills the cell.
                d.SetAttribute("minLength", "0");
                d.SetAttribute("maxLength", "100");
            }
        }

        #endregion

        #endregion
    }

    #region Helper

    /// <summary>
    /// Carries the finished worksheet to SheetWritten handlers.
    /// </summary>
    public class ExcelSheetWrittenEventArgs : EventArgs
    {
        public ExcelWorksheet Sheet { get; }

        internal ExcelSheetWrittenEventArgs(ExcelWorksheet sheet)
        {
            Sheet = sheet;
        }
    }
    #endregion
}
