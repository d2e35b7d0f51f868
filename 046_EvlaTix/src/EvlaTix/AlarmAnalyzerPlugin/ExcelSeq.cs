/*
 * Exports the result grid to an .xlsx file: DefaultPath proposes a name from a resource prefix and
 * the current time inside the viewer's document folder, and WriteResult asks the user for a path,
 * then writes the grid under a progress display.
 */
using System;
using System.IO;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AlarmAnalyzerPlugin {
    public static class ExcelSeq {

        public static string DefaultPath {
            get {
                var ext = "xlsx";
                var fileName = ResStr( 1 ) + DateTime.Now.ToYYMMDD_HHMMSS( true )  + "." + ext;
                return Path.Combine( Program.Viewer.DocPath, fileName );
            }
        }

        public static void WriteResult( Control owner , DataGridViewEx dgv ) {

            var filePath = KmSaveFileDialog.ShowAndOpen( owner, "xlsx", DefaultPath );

            // A null or blank path means no file was chosen, so nothing is written.
            if(filePath.IsNullOrWhiteSpace()) return;

            Skin.Progress( ResStr( 2 ),()=> {          // アラーム解析集計結果をExcelに表示しています
                var excel = new DataGridViewToExcel{ CellLineSupport = true };
                excel.Write( dgv, filePath.ToFile() );
            });


        }

        private static string ResStr(in int no) => ViewerPlugin.ResStr.Get( "ExcelSeq", no );
    }
}
