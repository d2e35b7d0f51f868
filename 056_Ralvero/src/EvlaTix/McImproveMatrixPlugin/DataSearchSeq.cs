/*
 * Adapts the matrix view to the data-search interface. It owns a MainSeq that never saves its
 * condition back to the plugin config, and it supplies an editor bound to that sequence's
 * arguments. It produces cell data by rendering the matrix on a hidden form into the first sheet
 * of a temporary workbook and reading the cells back.
 */
using EvlaTix.KMLib.DataSearchs;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.UI;
using EvlaTix.McImproveMatrixPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.Data;

namespace EvlaTix.McImproveMatrixPlugin
{
    /// <summary>
    /// IDataSearchSeq.
    /// </summary>
    class DataSearchSeq : IDataSearchSeq, IDisposable
    {
        public MainSeq Seq { get; } = new MainSeq { WriteConfigDisabled = true };

        ConfigBase IDataSearchSeq.Config => Seq.CurrentArgs;

        public ConfigCtlBase NewEditorControl()
        {
            var ret = new SearchCycleTimeHistoryArgsEditor();
            ret.Seq = Seq;
            ret.Config = Seq.CurrentArgs;
            // An editor opened on arguments without a valid date range starts from the initial
            // dates instead.
            if (!ret.Config.ValidDateTime())
            {
                ret.Config.SetInitialDateTimes();
            }
            return ret;
        }

        public void ValidateAll()
        {
            Seq.CurrentArgs.Validate();
            Seq.ValidateMcIds();
        }

        public List<CellInfo> CreateData()
        {
            CheckConfig();
            List<CellInfo> ret = new List<CellInfo>();
            AnyClass.WriteTempExcel(book =>
            {
                var sheet = book.Worksheets.First();
                // If the sheet write reports failure, the empty list created above is what gets
                // returned.
                if (Seq.OutputExcelSheetUsingHiddenForm(sheet))
                {
                    ret = CellInfo.FromSheet(sheet);
                }
            });
            return ret;
        }

        #region private

        private void CheckConfig()
        {
            if (!Seq.CurrentArgs.ValidDateTime()) Program.ThrowException(ResStr(1));
        }

        public void Dispose()
        {
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DataSearchSeq), no);

        #endregion private
    }
}
