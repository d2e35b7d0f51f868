/*
 * Debug button handlers that each run one call or a short sequence against the service layer, web
 * services, operation files or local folders, mostly with fixed machine ids. Their results are
 * thrown away, written to the log as dumps, or shown. The handlers share no state with each other
 * beyond the static Program members. Two longer handlers prepare AI learning data on disk. One
 * decompresses blob CSVs, splits them into learn, OK and NG folders, and then transposes them
 * column by column through the two CreateAllCsv overloads. The other appends derived values of
 * each row's numeric first cell.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;

using Microsoft.WindowsAPICodePack.Dialogs;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

using Ralvero.Valvario.KMC;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Operation;

namespace EvlaTix.KMV.Forms
{
    partial class DebugForm : DebugFormBase
    {
        private void button58_Click(object sender, EventArgs e)
        {
            // The result is discarded, so this only runs the service call.
            Program.Service.GetDataDisclosuresToMachineMaker();
        }

        private void button59_Click(object sender, EventArgs e)
        {
            Program.Service.GetDataDisclosuresToToolMaker();
        }

        private void button60_Click(object sender, EventArgs e)
        {
            // Round trip: the current machine-maker settings are read and written back unchanged,
            // so the set call gets values the service itself returned.
            var args = Program.Service.GetDataDisclosuresToMachineMaker();
            Program.Service.SetDataDisclosuresToMachineMaker(args);
        }

        private void button61_Click(object sender, EventArgs e)
        {
            // The same round trip for the tool-maker side.
            var args = Program.Service.GetDataDisclosuresToToolMaker();
            Program.Service.SetDataDisclosuresToToolMaker(args);
        }

        private void button62_Click(object sender, EventArgs e)
        {
            // Runs the Utils and string-extension overloads of SelectWriteFile with empty
            // arguments and ignores what they return.
            Utils.SelectWriteFile(this, "");
            Utils.SelectWriteFile(this, new List<string> { "", "" }, "");

            "".ToFile().SelectWriteFile(this, "");
            "".ToFile().SelectWriteFile(this, new List<string> { "", "" });

            // The dialog is built and shown inside Invoke on the main form, so it runs on the
            // thread that owns that form.
            Program.MainForm.Invoke(new System.Action(() =>
            {
                // The title and the three filter labels come from ResStr resource lookups.
                var dialog = new CommonSaveFileDialog(ResStr(32));
                dialog.Filters.Add(new CommonFileDialogFilter(ResStr(33), "*.html;*.htm"));
                dialog.Filters.Add(new CommonFileDialogFilter(ResStr(34), "*.txt"));
                dialog.Filters.Add(new CommonFileDialogFilter(ResStr(35), "*.*"));

                dialog.DefaultExtension = "txt";
                // With this set, the dialog is asked to add the txt default extension to the
                // chosen name.
                dialog.AlwaysAppendDefaultExtension = true;

                // The chosen path is shown only when the dialog returns Ok.
                if (dialog.ShowDialog() == CommonFileDialogResult.Ok)
                {
                    MessageBox.Show(dialog.FileName);
                }
            }));
        }

        private void button63_Click(object sender, EventArgs e)
        {
        }

        private void btnReadOpe_Click(object sender, EventArgs e)
        {
            // Any exception from picking, reading or closing goes to Program.SetErr instead of
            // leaving the click handler.
            try
            {
                var mcId = "1cd32545529b401282d3bb4d36dfeb8d";
                var path = Utils.SelectReadFile(this, "*", "", true);
                // A null or empty path ends the handler before any OperationFile is created.
                if (path.IsNullOrEmpty())
                {
                    return;
                }
                // Reading runs inside Skin.Log under the label "OP ReadTest". The returned records
                // are discarded, so this only checks that the read completes.
                Skin.Log("OP ReadTest", () =>
                {
                    var file = new OperationFile(true);

                    file.Read(path, DateTime.Now, 0, mcId);

                    file.Close();
                });
            }
            catch (Exception exc)
            {
                Program.SetErr(exc);
            }
        }

        /// <summary>
        /// Copies an operation file. It reads the records and one-day processes from a chosen
        /// source and writes both to a chosen destination. Unlike btnReadOpe, it has no try/catch,
        /// so exceptions leave the handler.
        /// </summary>
        private void btnOpeReadAndWrite_Click(object sender, EventArgs e)
        {
            var mcId = "1cd32545529b401282d3bb4d36dfeb8d";
            var path = Utils.SelectReadFile(this, "*", "", true);
            if (path.IsNullOrEmpty())
            {
                return;
            }
            var read = new OperationFile(true);
            var opes = read.Read(path, DateTime.Now, 0, mcId);

            // The same reader reads the all-process data before Close, so both results come from
            // one open file.
            var onedayPs = read.ReadAllProcess(path, DateTime.Now, mcId);
            read.Close();

            // If the destination path is empty, the data already read is dropped and nothing is
            // written.
            var path2 = Utils.SelectWriteFile(this, "*", "");
            if (path2.IsNullOrEmpty())
            {
                return;
            }

            var write = new OperationFile(true);
            // The destination must be opened before any Write call.
            write.Open(path2, DateTime.Now, false);

            // Operation records are written first, then the one-day processes, then the file is
            // closed.
            foreach (var item in opes)
            {
                write.Write(item, 0, false, mcId, true);
            }

            foreach (var item in onedayPs)
            {
                write.WriteOneDayProcess(item, mcId, false);
            }

            write.Close();
        }

        private void buttonFtpSetting_Click(object sender, EventArgs e)
        {
            // Shows the FTP setting sequence with a freshly created parameter object.
            FtpSettingSeq.Show(new FtpSettingParam(), "");
        }

        private void button64_Click(object sender, EventArgs e)
        {
            // The using block disposes the WebService after the call, even if GetMcInfos throws.
            using (var kmc = new WebService(false, false, "", ""))
            {
                // Initialised without logging in, reusing the main service's LoginKey and the
                // configured default inbound URL.
                kmc.InitWithoutLogin(Program.Config.App.WebApi.DefaultInUrl, Program.Service.LoginKey);
                kmc.GetMcInfos(false, true, false);
            }
        }

        private void button65_Click(object sender, EventArgs e)
        {
            // Fetches notification histories for one fixed id; the result is discarded.
            Program.Service.GetNotificationHistories("9B6A98F4-028B-4F89-AB89-8ECF7E06741D");
        }

        private void button66_Click(object sender, EventArgs e)
        {
            var cond = new GalleVio.ServiceArgses.UnusualPcOffSearchCondition();
            // From and To are both today's date at midnight.
            cond.FromDate = DateTime.Now.Date;
            cond.ToDate = DateTime.Now.Date;
            Program.Service.SearchUnusualPcOffHistory(cond);
        }

        private void btnReplicationDbInfoExtract_Click(object sender, EventArgs e)
        {
            ReplicationDbInfoExtract.ReplicationDbInfoExtractSeq.AddReplicationDbInfoToExcel(this);
        }

        private void btnSubServerLog_Click(object sender, EventArgs e)
        {
            GetSubServerLogFile();
        }

        private void btnTestSearchAndOutputEdgeDeviceInfos_Click(object sender, EventArgs e)
        {
            // The timestamp in the file name lets repeated runs write separate workbooks under
            // DocPath.
            var path = System.IO.Path.Combine(Program.DocPath, "EdgeDeviceInfomation_" + DateTime.Now.ToYYYYMMDD_HHMMSS(true) + ".xlsx");
            // The value returned by SearchAndOutputInfos is logged together with the output path.
            Program.AddLog($"ShowAndOutput({path}): {KMLib.ManageEdgeDevices.ManageEdgeDeviceSeq.SearchAndOutputInfos(path, null)}", false);
        }

        private void button67_Click(object sender, EventArgs e)
        {
            // Read-modify-write of the AI auto learning config for one fixed machine id.
            var config = Program.Service.GetAiAutoLearningConfig("87efa04b9bfb4a99bba64f88ff554e07");

            // Enabled flips on every click. The date window runs from one year ago to one hour
            // from now.
            config.Enabled = config.Enabled.Not();
            config.DateMin = TimeSpanMixIn.Ago(1.Year());
            config.DateMax = TimeSpanMixIn.Later(1.Hour());
            Program.Service.SetAiAutoLearningConfig(config);
        }

        private void button68_Click(object sender, EventArgs e)
        {
            Program.Service.GetAiAutoLearningInfo("87efa04b9bfb4a99bba64f88ff554e07");
        }

        private void button69_Click(object sender, EventArgs e)
        {
            var kmc = new WebServiceWithoutLogin();
            kmc.Init(Program.Config.App.WebApi.DefaultOutUrl);

            // Lists the file infos under Soft\Logger from the outbound web API and maps each to a
            // ClientFileInfo that carries only its Path.
            var fileInfos = kmc.SearchFileInfos("Soft\\Logger", false, true).ToList(x =>
            {
                return new GalleVio.ClientFileInfo() { Path = x.Path };
            });
            // The files are compared against the Test folder under the temp directory.
            var client = Program.TempDir + "\\Test";
            kmc.CompareAndReadFiles(fileInfos, client, false, false);
        }

        private void button71_Click(object sender, EventArgs e)
        {
            // The picker starts at the desktop; a null result ends the handler.
            var in_file = DirectoryInfoMixIn.SelectReadFile(Microsoft.VisualBasic.FileIO.SpecialDirectories.Desktop.ToDir(), this, "*", true);
            if (in_file == null)
            {
                return;
            }

            // The whole file is sent as one video for a fixed human-detect id, spanning one hour
            // from the current time.
            var args = new GalleVio.ServiceArgses.AddHumanDetectVideoArgs();
            args.HumanDetectMcId = "e0e7f0bc98e546959aaa88317d4ae0b5";
            args.FileName = in_file.Name;
            args.BeginDate = DateTime.Now;
            args.EndDate = args.BeginDate + 1.Hour();
            // The entire file is read into memory before the upload.
            args.Bytes = in_file.ReadAllBytes();

            Skin.Progress("AddHumanDetectVideo", () =>
            {
                Program.Service.AddHumanDetectVideo(args);
            });
        }

        private void button70_Click(object sender, EventArgs e)
        {
            var args = new GalleVio.ServiceArgses.GetHumanDetectVideoArgs();
            args.HumanDetectMcId = "e0e7f0bc98e546959aaa88317d4ae0b5";
            // Requests the video for a fixed timestamp parsed from text.
            args.Date = "2023/04/10 15:30:00".ToDateTimeOffset();

            Skin.Progress("GetHumanDetectVideo", () =>
            {
                var ret = Program.Service.GetHumanDetectVideo(args);
                Program.AddLog(this.Method(nameof(button70_Click)), ret.GetDump(), false);
                // Bytes are written to the desktop, under the returned file name, only when Exist
                // is true. Otherwise only the dump is logged.
                if (ret.Exist)
                {
                    Microsoft.VisualBasic.FileIO.SpecialDirectories.Desktop.ToDir().GetFile(ret.FileName).WriteAllBytes(ret.Bytes);
                }
            });
        }

        private void button56_Click(object sender, EventArgs e)
        {
            // Sends a sample terms agreement with placeholder HTML, sample contact fields and the
            // current time.
            var args = new GalleVio.HumanDetectTermsAgreementInfo();
            args.TermsHtml = "<div>Test</div>";
            args.UserName = "Taro Sample";
            args.MailAddress = "taro.sample@mail.example";
            args.Date = DateTimeOffset.Now;

            Program.Service.AgreeHumanDetectTerms(args);
        }

        private void button72_Click(object sender, EventArgs e)
        {
            // The items are enumerated but not used, so only the call and the enumeration are
            // exercised.
            foreach (var x in Program.Service.GetMcTypeInfoList())
            {
            }
        }

        /// <summary>
        /// Rebuilds learning data from a chosen folder that holds Result.db, StartLearningDataBlob
        /// and StartLearningData. A null selection ends the handler.
        /// </summary>
        private void button73_Click(object sender, EventArgs e)
        {
            var dir = Environment.SpecialFolder.Desktop.Dir().SelectDir(this);
            if (dir == null)
            {
                return;
            }
            // Result.db is required; without it, Program.ThrowException is called with a message.
            if (dir.GetFile("Result.db").Exists.Not())
            {
                Program.ThrowException("not exist Result.db");
            }
            // StartLearningDataBlob2 is cleared, then refilled with decompressed copies of each
            // CSV from StartLearningDataBlob under the same names.
            var dir2 = dir.GetDirectory("StartLearningDataBlob2");
            dir2.Clear();
            foreach (var x in dir.GetDirectory("StartLearningDataBlob").GetFiles("*.csv"))
            {
                var b = x.ReadAllBytes();
                b = b.Decompress();
                dir2.GetFile(x.Name).WriteAllBytes(b);
            }

            var r = new GalleVio.Ai.LearningResult();
            // The config read from Result.db later decides whether each test file goes to OK or
            // NG.
            r.Read(dir.GetFile("Result.db"));

            // The name lists are read line by line and have their double quotes removed, so they
            // can match file names without extension.
            var leanNames = dir.GetDirectory("StartLearningData").GetFile("__LeanNames.csv").ReadAllLines().ToList();
            leanNames = leanNames.ToList(x => x.RemoveWQuote());

            var testNames = dir.GetDirectory("StartLearningData").GetFile("__TestNames.csv").ReadAllLines().ToList();
            testNames = testNames.ToList(x => x.RemoveWQuote());
            // StartLearningDataBlob3 is cleared before its Learn, Test_OK and Test_NG subfolders
            // are filled.
            var dir3 = dir.GetDirectory("StartLearningDataBlob3");
            dir3.Clear();
            var dir4 = dir3.GetDirectory("Learn");
            var okDir = dir3.GetDirectory("Test_OK");
            var ngDir = dir3.GetDirectory("Test_NG");
            foreach (var x in dir2.GetFiles("*.csv"))
            {
                // The key is the file name without extension. A file can go to Learn and to a test
                // folder, and to both Test_OK and Test_NG if both checks pass. A file in neither
                // list is not copied.
                var key = x.NameWithoutExtension();
                if (leanNames.Contains(key))
                {
                    x.CopyTo(dir4, true);
                }
                if (testNames.Contains(key))
                {
                    if (r.Config.IsOkKey(key))
                    {
                        x.CopyTo(okDir, true);
                    }
                    if (r.Config.IsNgKey(key))
                    {
                        x.CopyTo(ngDir, true);
                    }
                }
            }

            // StartLearningDataBlob4 is not cleared. Each call writes into a subfolder named after
            // its source folder.
            var dir5 = dir.GetDirectory("StartLearningDataBlob4");
            CreateAllCsv(dir4, dir5);
            CreateAllCsv(okDir, dir5);
            CreateAllCsv(ngDir, dir5);

            Toast.Show("Completed");
        }

        /// <summary>
        /// The first CSV in the folder sets how many columns are processed: the cell count of its
        /// first row. No CSV means nothing is written, and an empty first CSV gives 0.
        /// </summary>
        private void CreateAllCsv(System.IO.DirectoryInfo srcDir, System.IO.DirectoryInfo destDir)
        {
            var f = srcDir.GetFiles("*.csv").FirstOrDefault();
            if (f == null)
            {
                return;
            }
            var csv = new Csv();
            csv.Read(f);
            var max = csv.FirstOrDefault()?.Count ?? 0;
            // Example: a first row of 3 cells runs indexes 0, 1 and 2 and writes 0.csv, 1.csv and
            // 2.csv.
            foreach (var i in max.Times())
            {
                CreateAllCsv(srcDir, destDir, i);
            }
        }

        /// <summary>
        /// Transposes one column across every CSV in srcDir. Source file i becomes output row i:
        /// cell 0 holds the file name, and cell j+1 holds that file's value at this column in row
        /// j, with "" as the default passed to Get. Example: a.csv with rows [1,2] and [3,4] at
        /// index 1 gives the row a.csv,2,4.
        /// </summary>
        private void CreateAllCsv(System.IO.DirectoryInfo srcDir, System.IO.DirectoryInfo destDir, int index)
        {
            var destCsv = new Csv();
            foreach (var (f, i) in srcDir.GetFiles("*.csv").AndIndex())
            {
                var csv = new Csv();
                csv.Read(f);
                destCsv.Set(i, 0, f.Name);
                foreach (var j in csv.Count.Times())
                {
                    var value = csv.Get(j, index, "");
                    destCsv.Set(i, j + 1, value);
                }
            }
            // The output path is destDir, then the source folder name, then <index>.csv. The
            // folder is created before writing.
            var f2 = destDir.GetFile($@"{srcDir.Name}\{index}.csv");
            f2.Directory.Create();
            destCsv.Write(f2, false);
        }

        /// <summary>
        /// For every file in the OK and NG subfolders, the rows are copied to a sibling folder
        /// named with a "2" suffix, with extra values appended to rows whose first cell is numeric.
        /// </summary>
        private void button74_Click(object sender, EventArgs e)
        {
            var baseDir = Environment.SpecialFolder.Desktop.Dir().SelectDir(this);
            if (baseDir == null)
            {
                return;
            }
            // Example: a chosen folder Data writes to Data2.
            var destDir = baseDir.ChangeName(baseDir.Name + "2");
            var dataMax = 15d;
            var dataMin = 1d;
            // These order the absolute bounds; with 1 and 15, dataMax2 is 15.
            var dataMin2 = (dataMin.Abs(), dataMax.Abs()).Min();
            var dataMax2 = (dataMin.Abs(), dataMax.Abs()).Max();
            foreach (var x in List.New("OK", "NG"))
            {
                foreach (var f in baseDir.GetDirectory(x).GetFiles())
                {
                    var csv = new Csv();
                    csv.Read(f);
                    var destCsv = new Csv();
                    foreach (var item in csv)
                    {
                        // Rows whose first cell is not numeric, such as headers, are copied
                        // unchanged.
                        if (item.ValueOrDefault(0, "").IsDbl())
                        {
                            var data1 = item[0].ToDbl();
                            // The first cell is rewritten in its double-to-string form.
                            item[0] = data1.ToString();
                            // Example with data1 = 6: 6/15 = 0.4, then 0.4/2+0.5 = 0.7, then 1-0.4
                            // = 0.6.
                            item.Add((data1 / dataMax2).Abs());
                            item.Add((data1 / dataMax2).Abs() / 2 + 0.5);
                            item.Add(1 - (data1 / dataMax2).Abs());

                            // The last four values come from Scaling over dataMin..dataMax to 0..1
                            // (absolute, then raw), 1..0 and -1..1.
                            var s = new Scaling(dataMin, dataMax, 0, 1);
                            item.Add(s.Convert(data1).Abs());
                            s = new Scaling(dataMin, dataMax, 0, 1);
                            item.Add(s.Convert(data1));
                            s = new Scaling(dataMin, dataMax, 1, 0);
                            item.Add(s.Convert(data1));
                            s = new Scaling(dataMin, dataMax, -1, 1);
                            item.Add(s.Convert(data1));
                        }
                        // The row object from the source CSV, now with its appended cells, is
                        // added to the output.
                        destCsv.Add(item);
                    }
                        
                    var f2 = destDir.GetDirectory(x).GetFile(f.Name);
                    f2.Directory.Create();
                    destCsv.Write(f2, false);

                }
            }
        }

        private void button77_Click(object sender, EventArgs e)
        {
            var McID = "";
            // Cancelling the input box ends the handler before any service call.
            if (InputBox.Show("McID", ref McID).IsCancel())
            {
                return;
            }

            Program.Service.RequestRemoteDesktop(McID);
        }

        private void button76_Click(object sender, EventArgs e)
        {
            var McID = "";
            if (InputBox.Show("McID", ref McID).IsCancel())
            {
                return;
            }
            var sessionId = "";
            if (InputBox.Show("sessionId", ref sessionId).IsCancel())
            {
                return;
            }

            // Writes a test state record with a timestamped message and the entered session id.
            var info = new GalleVio.SqlServerModel.RemoteDesktopInfo();
            info.UpdateDate = DateTimeOffset.Now;
            info.McId = McID;
            info.StateMessage = "test " + DateTime.Now.ToYYMMDD_HHMMSS();
            info.SessionId = sessionId;

            Program.Service.SetRemoteDesktopInfo(info);
        }

        private void button75_Click(object sender, EventArgs e)
        {
            var McID = "";
            if (InputBox.Show("McID", ref McID).IsCancel())
            {
                return;
            }

            var info1 = Program.Service.GetRemoteDesktopInfo(McID);
            Program.AddLog(info1.GetDump(), false);
            // The clone comes from DataContractSerializer. Equality is compared before and after
            // the clone's StateMessage changes; == compares references unless the type overloads
            // it.
            var info2 = info1.CloneByDataContractSerializer();

            var eq1 = info1.Equals(info2);
            var eq2 = info1 == info2;

            info2.StateMessage = "AAA";

            var eq3 = info1.Equals(info2);
            var eq4 = info1 == info2;

            // All four results are logged as one anonymous-object dump.
            Program.AddLog(new { eq1, eq2, eq3, eq4 }.GetDump(), false);
        }

        private void button78_Click(object sender, EventArgs e)
        {
             var cond = new GalleVio.ServiceArgses.RemoteDesktopHistorySearchCondition();
             // The history window runs from one year ago to now.
             cond.FromDate = TimeSpanMixIn.Ago(1.Year());
             cond.ToDate = DateTimeOffset.Now;

            var ret = Program.Service.SearchRemoteDesktopHistory(cond);
            Program.AddLog(ret.GetDump(), false);
        }

        private void button79_Click(object sender, EventArgs e)
        {
            var config = Program.Service.GetRemoteDesktopConfig();
            Program.AddLog(config.GetDump(), false);
        }

        private void button84_Click(object sender, EventArgs e)
        {
            var cond = new GalleVio.AzureDb.SearchConditions.PhotoSearchCondition();
            // Searches photos with an empty condition, passing 1000 and 0.
            Program.AddLog(Program.Service.SearchDwhPhoto(cond, 1000, 0).GetDump(), false);
        }

        private void button80_Click(object sender, EventArgs e)
        {
            var args = new GalleVio.ServiceArgses.GetPhotoFileArgs();
            args.McId = "";
            Program.AddLog(Program.Service.GetPhotoFile(args).GetDump(), false);
        }

        private void button81_Click(object sender, EventArgs e)
        {
            // Presses switch 1 on a fixed machine.
            Program.Service.PressRemoteSwitch("8b65f3abfaf34252a6b22f611a0403a9", 1);
        }

        private void button82_Click(object sender, EventArgs e)
        {
            // Two process records for the same machine over the last five minutes. DataValue comes
            // from the current second (plus 10 for the second record), so each run sends different
            // values.
            var records = new List<GalleVio.AzureDb.ProcessRecord>();
            records.Add(new GalleVio.AzureDb.ProcessRecord()
            {
                McId = "f9e8b736ebb64f58a8c34fe8f88ad810",
                StartDate = DateTime.Now - 5.Minute(),
                EndDate = DateTime.Now,
                ProcessName = "Test1",
                DataName = "ValueA",
                DataValue = DateTime.Now.Second,
                WorkId = "WorkId1",
                WorkPartsNo = "PartsNo1",
                WorkPartsName = "PartsName1",
                MainPrgNo = "PRG1",
            });
            records.Add(new GalleVio.AzureDb.ProcessRecord()
            {
                McId = "f9e8b736ebb64f58a8c34fe8f88ad810",
                StartDate = DateTime.Now - 5.Minute(),
                EndDate = DateTime.Now,
                ProcessName = "Test2",
                DataName = "ValueB",
                DataValue = DateTime.Now.Second + 10,
                WorkId = "WorkId2",
                WorkPartsNo = "PartsNo2",
                WorkPartsName = "PartsName2",
                MainPrgNo = "PRG2",
            });

            Program.Service.UpdateDwhProcessRecords(records);
        }

        private void button85_Click(object sender, EventArgs e)
        {
            var cond = new GalleVio.AzureDb.SearchConditions.ProcessRecordSearchCondition();
            cond.FromDate = TimeSpanMixIn.Ago(1.Year());
            cond.ToDate = DateTime.Now;
            // int.MaxValue is passed as the first number, with the window running from one year
            // ago to now.
            Program.AddLog(Program.Service.SearchDwhProcessRecord(cond, int.MaxValue, 0).GetDump(), false);
        }

        private void button86_Click(object sender, EventArgs e)
        {
            var args = new GalleVio.ServiceArgses.NotifyCompletedOperationFileSentArgs();
            args.McId = "87efa04b9bfb4a99bba64f88ff554e07";
            // Reports yesterday's date for a fixed machine.
            args.DateOnly = DateTime.Now.Date - 1.Day();
            Program.Service.NotifyCompletedOperationFileSent(args);
        }

        private void btnOutScheduleCsv_Click(object sender, EventArgs e)
        {

        }

        private void btnDebugSchedule_Click(object sender, EventArgs e)
        {
            Program.PluginMng.CreateDebugScheduleCsv();
        }

        private void button83_Click(object sender, EventArgs e)
        {
            var args = new GalleVio.ServiceArgses.SearchSensingToolSettingArgs();
            // The only id is the text returned by InputBox.Show, which is given a fixed id and the
            // text McId.
            args.McIds.Add(InputBox.Show("87efa04b9bfb4a99bba64f88ff554e07", "McId"));

            // The search result is dumped into a message box.
            MsgBox.Show(Program.Service.SearchSensingToolSettings(args).GetDump());
        }
    }
}
