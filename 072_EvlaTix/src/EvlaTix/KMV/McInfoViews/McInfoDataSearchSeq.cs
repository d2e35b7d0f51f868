/*
 * Produces data-search cells from the machine information view. CreateData opens an off-screen
 * McInfoViewForm for the configured machine IDs and waits until it finishes initializing. It then
 * copies the form's worksheet into a temporary Excel workbook and converts it to CellInfo rows.
 * Every form access is marshalled to the main form's thread with Invoke, and the form is closed
 * when the method leaves, whether it returns or throws.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMV.Forms;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Action = System.Action;

namespace EvlaTix.KMV.McInfoViews
{
    class McInfoDataSearchSeq : IDataSearchSeq
    {
        public McInfoConfig Config { get; } = new McInfoConfig();

        Ralvero.Common.Data.ConfigBase IDataSearchSeq.Config => Config;

        public Ralvero.Common.UI.ConfigCtlBase NewEditorControl() => new McInfoConfigEditor();

        public void ValidateAll() => Config.ValidateAll();

        public List<CellInfo> CreateData()
        {
            McInfoViewForm form = null;
            // DisposeAction closes the form on the UI thread when the using block ends; the null
            // check covers a failure before the form was created.
            using (new DisposeAction(() =>
            {
                Program.MainForm.Invoke(new Action(() => form?.Close()));
            }))
            {
                Program.MainForm.Invoke(new Action(() =>
                {
                    form = new McInfoViewForm();
                    Ralvero.Common.UI.FormMixIn.MoveOutScreen(form);
                    form.Show();
                    form.Draw(Config.McIds);
                }));
                // Polls every 100 ms, with no time limit, until the view reports that it is
                // initialized.
                while (!form.ViewInitialized)
                    TimeSpanMixIn.Sleep(100.MSec());
                var ret = new List<CellInfo>();
                // Only the first worksheet of the temporary workbook is filled and read, and ret
                // is reassigned inside the callback.
                AnyClass.WriteTempExcel(book =>
                {
                    var sheet = book.Worksheets.First();
                    Program.MainForm.Invoke(new Action(() => form.WriteWorksheet(sheet)));
                    ret = CellInfo.FromSheet(sheet);
                });
                return ret;
            }
        }

        public void Dispose()
        {
        }
    }
}
