/*
 * Sets up the grid rows from startIndex onward, cell by cell. Every cell in one of the
 * autoResizeColumns is made read-only on all rows. Date-column cells are read-only on every row
 * except startIndex. The opeRateClm cell is read-only only on startIndex. Every other cell gets a
 * white background and a foreground derived from it by BackToFore.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.UI;
using Ralvero.Common.Data;
using System.Drawing;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls
{
    static class LoadDistributeCtrlMixin
    {
        public static void SetDgvReadOnly(DataGridViewEx dgv, List<DataGridViewColumn> autoResizeColumns, Dictionary<DateTime, DataGridViewColumn> dateColumns, DataGridViewColumn opeRateClm, int startIndex)
        {
            for (int row = startIndex; row < dgv.RowCount; row++)
            {
                for (int col = 0; col < dgv.ColumnCount; col++)
                {
                    // On the startIndex row the date cells stay open and the rate cell is locked;
                    // on later rows it is the other way round. The else branch only restyles and
                    // does not reset ReadOnly.
                    if(autoResizeColumns.Any(x => x.Equals(dgv.Columns[col]))
                        || (dateColumns.Any(x => x.Value.Equals(dgv.Columns[col])) && row != startIndex)
                        || (opeRateClm.Equals(dgv.Columns[col]) && row == startIndex))
                    {
                        dgv[col, row].ReadOnly = true;
                    }
                    else
                    {
                        dgv[col, row].Style.BackColor = Color.White;
                        dgv[col, row].Style.ForeColor = dgv[col, row].Style.BackColor.BackToFore();
                    }
                }
            }
        }
    }
}
