/*
 * Exports object detection counts to a new xlsx workbook. It first asks for two include options
 * through ExcelForm, then lets the user confirm a file in the document folder. Under a progress
 * display it writes a header row and one row for each status item it keeps. Items are dropped when
 * the area or object number is zero, when they carry a brightness or obstruction error the user
 * chose to exclude, or when they repeat the same area, object and time.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using static Ralvero.Common.Data.EPPlus.EPPlusMixIn;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMV;
using OfficeOpenXml;
using static EvlaTix.ViewerPluginBase.Program;


namespace EvlaTix.ObjectDetectionResultPlugin
{
    class ExcelFile
    {

        public void Write(MainSeq seq)
        {

            var form = new ExcelForm();
            form.ShowDialogAndDispose(Viewer.MainForm).IfNotOkThenCancel();

            // The default file name is resource text 1 formatted with the current timestamp.
            var file = Viewer.DocPath.ToDir().GetFile(ResStr(1).FormatStr(DateTime.Now.ToYYMMDD_HHMMSS(true)));
            file = file.SelectWriteFileAndOpen(Viewer.MainForm, "xlsx")
                .IfNullThenCancel();


            Skin.Progress(ResStr(2), () =>
                ExcelEPPlus.Write(file.FullName, book =>
            {
                var ws = book.Sheets().First();

                ExcelRangeBase cell = ws.Cells[1, 1];

                var items = List.New(ResStr(3), ResStr(4)
                    , ResStr(5), ResStr(6), ResStr(7)
                    , ResStr(8), ResStr(9), ResStr(10), ResStr(11));
                // The nine headers go in row 1, columns A to I, and data rows start at row 2.
                foreach (var (name, i) in items.AndIndex())
                {
                    cell.Offset(0, i).WriteCell(name);
                }
                cell = cell.Offset(1, 0);


                var config = seq.ObjectConfig;
                var objectNames = config.Detection.GetAllObjectNames();
                var obstOns = config.Detection.ObstructionObjectNos;

                // Maps each (area, object) pair to the date of its last written row. For example,
                // two items for area 1, object 3 at the same time give one row, while a later time
                // writes another row and replaces the stored date. Items that are filtered out
                // never update the map.
                var index = new Dictionary<(int,int), DateTime>();
                foreach(var o in seq.ObjectStatusList)
                {
                    foreach(var i in o.Items)
                    {
                        if(i.AreaNo == 0 || i.ObjectNo == 0) { continue; }
                        if(form.CanIncludObstruction.Not() 
                            && obstOns.Contains(i.ObjectNo)) { continue; }

                        //カウントキー
                        var key = (i.AreaNo, i.ObjectNo);
                        //同時刻の重複スキップ
                        if (index.ValueOrDefault(key) == i.Date) { continue; }
                        
                        // Checked for every item, although the result depends only on the status o
                        // and the detection settings.
                        var isBrErr = o.IsBrightnessError(config.Detection);
                        if(isBrErr && form.CanIncludBrightness.Not()) { continue; }

                        // Unlike the brightness check, this check depends on the item's area.
                        var isObErr = o.IsObstructionError(
                            config.Detection, i.AreaNo);
                        if (isObErr && form.CanIncludObstruction.Not()) { continue; }

                        cell.Offset(0, 0).WriteCell(i.Date.ToYYYYMMDD(false));
                        cell.Offset(0, 1).WriteCell(i.Date.ToHHMMSS(false));
                        cell.Offset(0, 2).WriteCell(i.AreaNo);
                        cell.Offset(0, 3).WriteCell(config.AreaNames.ValueOrDefault(i.AreaNo));
                        cell.Offset(0, 4).WriteCell(i.ObjectNo);
                        cell.Offset(0, 5).WriteCell(objectNames.ValueOrDefault(i.ObjectNo));
                        cell.Offset(0, 6).WriteCell(i.Count);
                        // The two error flags are written as 0 or 1 through To01.
                        cell.Offset(0, 7).WriteCell(isBrErr.To01());
                        cell.Offset(0, 8).WriteCell(isObErr.To01());

                        //行移動
                        cell = cell.Offset(1, 0);

                        //カウントキー登録
                        index[key] = i.Date;
                    }
                }

                ws.Cells.AutoFitColumns();
            })).IfFalseThenException();

            // Reached only after the workbook write has passed IfFalseThenException.
            Ralvero.Common.UI.Toast.Show(ResStr(12));

        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ExcelFile), no);
    }
}
