/*
 * Debug-form button handlers that run end-to-end checks and timing runs against the server through
 * Program.Service. Each handler is independent and reads and writes real server data. A failed
 * check throws from IfFalseThenException instead of returning a status. Skin.Async runs calls in
 * the background, Skin.Log wraps a call with logging, and Skin.Progress shows progress while a
 * long loop runs.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common.Data;
using System.Diagnostics;

namespace EvlaTix.KMV.Forms {
    internal partial class DebugForm : Common.UI.DebugFormBase {

        /// <summary>
        /// Runs through the accident-record lifecycle for two fixed machine ids: create with two
        /// attachments, read back, detect a stale edit, force an overwrite, fetch and delete an
        /// attachment, then run the search filters. The count checks assume no one else adds
        /// records for these machines while it runs.
        /// </summary>
        void button99_Click(object sender, EventArgs e) {
            // Searches across every machine id and discards the result, so the search runs once
            // over the full list before the targeted checks.
            var mcIds = Program.Service.GetMcList(false).ToList(x => x.McId);
            Program.Service.SearchMcAccident2Infos(new ServiceArgses.SearchMcAccident2InfoArgs { McIds = mcIds });

            string mcId = "826bb26e9e3f4dfe8bd8773eb0b5aea9";
            string mcId2 = "25622c0db5154af099bf563cd14002bd";
            var add1 = new McAccidentStatus2.McAccident2FileInfo {
                Title = "ファイル1.bin",
                Type = McAccidentStatus2.McAccident2DocumentType.PDF,
                DataBytes = new byte[] { 0x11, 0x22, 0x33, 0x44, 0x55 }
            };
            var add2 = new McAccidentStatus2.McAccident2FileInfo {
                Title = "ファイル2.bin",
                Type = McAccidentStatus2.McAccident2DocumentType.PDF,
                DataBytes = new byte[] { 0x22, 0x33, 0x44, 0x55, 0x66 }
            };

            // Baseline count for the two machines. The later checks expect exactly cnt + 1, so
            // only the first update may add a record.
            int cnt = Program.Service.SearchMcAccident2Infos(new ServiceArgses.SearchMcAccident2InfoArgs {
                McIds = new List<string> { mcId, mcId2 },
            }).Count;

            var newAccident = new SqlServerModel.McAccident2Info {
                McId = mcId,
                OccuredDate = DateTimeOffset.Now,
            };
            newAccident.Request.Mails.AddressList.Add("test.user1@mail.example");
            newAccident.Request.Mails.GroupIdList.Add("e99a7b89a2a2463bb54f73a3bf9e8d1d");
            var docsEdit = new McAccidentStatus2.McAccident2DocsEditInfo {
                AddDocs = new List<McAccidentStatus2.McAccident2FileInfo> { add1, add2 },
            };
            // The record passed here sets only McId, OccuredDate and mail recipients. The count
            // check below treats this update as an insert, saved together with the two attachments
            // in DocsEdit.
            var firstUpdateResult = Program.Service.UpdateMcAccident2Info(new ServiceArgses.UpdateMcAccident2InfoArgs { Accident = newAccident, DocsEdit = docsEdit });

            firstUpdateResult.Success.IfFalseThenException();
            // Sorted by RequestedDate descending, so the first entry is taken to be the record
            // just added.
            var newList = Program.Service.SearchMcAccident2Infos(new ServiceArgses.SearchMcAccident2InfoArgs {
                McIds = new List<string> { mcId, mcId2 },
            }).OrderByDescending(x => x.RequestedDate).ToList();
            (newList.Count == cnt + 1).IfFalseThenException();
            var newAccident2 = newList.FirstOrDefault();
            // newAccident is replaced by the server's copy, so later updates carry the server-side
            // Id, Docs and edit state.
            newAccident = newList.FirstOrDefault();

            // A single fetch by Id must equal the copy found by search.
            var singleNewAccident = Program.Service.GetMcAccident2Info(newAccident.Id);
            (singleNewAccident != null && newAccident.Equals(singleNewAccident)).IfFalseThenException();

            (newAccident.Equals(singleNewAccident)).IfFalseThenException();
            // The second update sends a fresh copy and succeeds. The third sends the same copy
            // again, which is now older than the last write, so it must fail with IsAlreadyEdited.
            var secondUpdateResult = Program.Service.UpdateMcAccident2Info(new ServiceArgses.UpdateMcAccident2InfoArgs { Accident = newAccident });
            secondUpdateResult.Success.IfFalseThenException();

            //編集消し込み検知の動作確認
            var thirdUpdateResult = Program.Service.UpdateMcAccident2Info(new ServiceArgses.UpdateMcAccident2InfoArgs { Accident = newAccident });
            (thirdUpdateResult.Success.Not() && thirdUpdateResult.IsAlreadyEdited).IfFalseThenException();

            // ForceOverwrite makes the same stale copy succeed, with IsAlreadyEdited false.
            var fourthUpdateResult = Program.Service.UpdateMcAccident2Info(new ServiceArgses.UpdateMcAccident2InfoArgs { Accident = newAccident, ForceOverwrite = true });
            (fourthUpdateResult.Success && fourthUpdateResult.IsAlreadyEdited.Not()).IfFalseThenException();
            // After four updates the count is still cnt + 1, so the updates after the first
            // replaced the record rather than adding one.
            newList = Program.Service.SearchMcAccident2Infos(new ServiceArgses.SearchMcAccident2InfoArgs {
                McIds = new List<string> { mcId, mcId2 },
            }).OrderByDescending(x => x.RequestedDate).ToList();
            (newList.Count == cnt + 1).IfFalseThenException();
            // Takes the first listed file and compares it with add1's bytes, so the check relies
            // on Docs.Files keeping upload order.
            var rcvBin = Program.Service.GetMcAccident2Document(new ServiceArgses.GetMcAccident2DocumentArgs {
                AccidentId = newAccident.Id,
                File = newAccident.Docs.Files.FirstOrDefault(),
            });
            rcvBin.DataBytes.SequenceEqual(add1.DataBytes).IfFalseThenException();

            var firstFile = newAccident.Docs.Files.FirstOrDefault();
            var docsEdit2 = new McAccidentStatus2.McAccident2DocsEditInfo {
                DelDocs = new List<McAccidentStatus2.McAccident2FileInfo> { firstFile },
            };
            // Uses fourthUpdateResult.Accident, not newAccident. As the third update shows, a copy
            // older than the last write is rejected unless ForceOverwrite is set.
            var fifthUpdateResult = Program.Service.UpdateMcAccident2Info(new ServiceArgses.UpdateMcAccident2InfoArgs { Accident = fourthUpdateResult.Accident, DocsEdit = docsEdit2 });
            fifthUpdateResult.Success.IfFalseThenException();

            //削除した添付ファイルを取得しようとすることはクライアント側が制御しているので、取得しようとした場合のエラー検出動作は別で確認
            (Skin.GetException(() => {
                // The deleted file must make this call throw; GetException returns non-null only
                // when the lambda throws.
                Program.Service.GetMcAccident2Document(new ServiceArgses.GetMcAccident2DocumentArgs {
                    AccidentId = newAccident.Id,
                    File = firstFile, //抹消されているはず
                });
            }) != null).IfFalseThenException();

            //検索オプションのチェック
            var cntz = Program.Service.SearchMcAccident2Infos(new ServiceArgses.SearchMcAccident2InfoArgs {
                McIds = new List<string> { mcId, mcId2 },
            }).Count;

            // Each search below keeps the same two machines and changes one filter: every state,
            // Closed plus Cancell, Cancell only, and EndDate set to now. No check is made on these
            // counts.
            var cnt0 = Program.Service.SearchMcAccident2Infos(new ServiceArgses.SearchMcAccident2InfoArgs {
                McIds = new List<string> { mcId, mcId2 },
                States = McAccidentStatus2.McAccident2StateTypeMixIn.GetAll(),
            }).Count;

            var cnt1 = Program.Service.SearchMcAccident2Infos(new ServiceArgses.SearchMcAccident2InfoArgs {
                McIds = new List<string> { mcId, mcId2 },
                States = new List<McAccidentStatus2.McAccident2StateType> { McAccidentStatus2.McAccident2StateType.Closed, McAccidentStatus2.McAccident2StateType.Cancell },
            }).Count;

            var cnt2 = Program.Service.SearchMcAccident2Infos(new ServiceArgses.SearchMcAccident2InfoArgs {
                McIds = new List<string> { mcId, mcId2 },
                States = new List<McAccidentStatus2.McAccident2StateType> { McAccidentStatus2.McAccident2StateType.Cancell },
            }).Count;

            var cnt3 = Program.Service.SearchMcAccident2Infos(new ServiceArgses.SearchMcAccident2InfoArgs {
                McIds = new List<string> { mcId, mcId2 },
                EndDate = DateTimeOffset.Now,
            }).Count;
        }

        /// <summary>
        /// Staff-list round trip. Adding a list raises the count by one, updating it leaves the
        /// count unchanged, and deleting it returns the count to the starting value.
        /// </summary>
        void button100_Click(object sender, EventArgs e) {
            var first = Program.Service.GetAllMcAccident2StaffList().Count;

            Program.Service.UpdateMcAccident2StaffList(new ServiceArgses.UpdateMcAccident2StaffListArgs {
                StaffList = new SqlServerModel.McAccident2StaffList {
                    Name = "A班",
                    Staffs = new List<McAccidentStatus2.McAccident2StaffInfo> { new McAccidentStatus2.McAccident2StaffInfo { Name = "山田1" }, new McAccidentStatus2.McAccident2StaffInfo { Name = "山田2" } },
                },
            });

            var list2 = Program.Service.GetAllMcAccident2StaffList();
            (list2.Count == first + 1).IfFalseThenException(); //プラス1の確認

            // Takes the last list, so the check assumes GetAllMcAccident2StaffList returns the
            // newly added list last.
            var staffList = list2.LastOrDefault();
            staffList.Staffs.Add(new McAccidentStatus2.McAccident2StaffInfo { Name = "山田3" }); //従業員一人を追加

            // staffList came from the server and carries its Id, so this call updates the list;
            // the count stays first + 1.
            Program.Service.UpdateMcAccident2StaffList(new ServiceArgses.UpdateMcAccident2StaffListArgs {
                StaffList = staffList,
            });
            (Program.Service.GetAllMcAccident2StaffList().Count == first + 1).IfFalseThenException(); //件数は増えていない

            Program.Service.DeleteMcAccident2StaffList(new ServiceArgses.DeleteMcAccident2StaffListArgs {
                Id = staffList.Id,
            });

            (Program.Service.GetAllMcAccident2StaffList().Count == first).IfFalseThenException(); //影響ない確認
        }

        /// <summary>
        /// Starts 30 background requests that each ask the server's "Sleep" debug action to hold
        /// the call open, so many requests overlap. The current DefaultConnectionLimit is read into
        /// org.
        /// </summary>
        void button101_Click(object sender, EventArgs e) {
            var org = ServicePointManager.DefaultConnectionLimit;
            foreach(var i in 30.Times()) {
                // Each foreach iteration gets its own i, so every log entry shows its own request
                // number.
                Skin.Async(() => {
                    Skin.Log("ManyRequestTest " + i, () => Program.Service.GetDebugActionStream("Sleep", new List<object> { "0:0:20" }));
                });
            }
        }

        void button102_Click(object sender, EventArgs e) {
            // Network check, run inside Skin.Log.
            Skin.Log("StartPerformanceCheckTest NetWork", () => {
                //ここにはExceptionは発生させないこと。発生させる場合は自分で例外処理を記すこと。
                Program.Service.StartPerformanceCheck(ServiceArgses.StartPerformanceCheckArgs.CreateForNetworkCheck(Program.Service.ServerInfo.DeveloperDebug));
            });

            // Turnaround check. A failure throws with the server's error list joined by ", "; ??
            // "" keeps the message non-null if the join yields null.
            Skin.Log("StartPerformanceCheckTest Turnaround", () => {
                //ここにはExceptionは発生させないこと。発生させる場合は自分で例外処理を記すこと。
                var args = ServiceArgses.StartPerformanceCheckArgs.CreateForTurnaroundCheck(Program.Service.ServerInfo.DeveloperDebug);
                var result = Program.Service.StartPerformanceCheck(args);
                BoolMixIn.IfFalseThenException(result.Success, result.Errs.JoinStr(", ") ?? "");

                // Logs the planned check counts and the summed timings per backend (DWH, DB,
                // BLOB), so each sum can be read against its count.
                Program.AddLog($"Count DWH={args.DwhCheckCount} DB={args.DbCheckCount} BLOB={args.BlobCheckCount}", false);
                Program.AddLog($"TimesSum DWH={result.DwhTimes.Sum()} DB={result.DbTimes.Sum()} BLOB={result.BlobTimes.Sum()}", false);
            });

            // Runs outside Skin.Log, so an exception here reaches the click handler directly. It
            // asks the server to write the two strings to its log.
            Program.Service.StartPerformanceCheck(ServiceArgses.StartPerformanceCheckArgs.CreateForWriteServerLog(new List<string> { "test1", "test2" }));
        }

        /// <summary>
        /// Times SearchDwhProcessEnd for the April 1 to June 30 window of each year produced by
        /// 2000.To(2026). The search covers the first 100 sorted machine ids and fetches one page
        /// of up to 100 rows starting at offset 0.
        /// </summary>
        void button103_Click(object sender, EventArgs e) {
            //2020/4/1と2020/7/1だと3か月となるので境目の期間は除かれるのだけど、
            //同じ日付で2020/6/30 - 2020/7/1だと1日しかないのでそういう挙動にならない、という差異が検知できないのが欠点。それはそれ。

            int count = 100;
            int limit = 100;

            var machines = Program.Service.GetMcList(false).ToList(x => x.McId).OrderBy().Take(count).ToList();

            // The progress message is updated once per year so the dialog shows which year is
            // running.
            Skin.Progress("", (arg) => {
                foreach(int year in 2000.To(2026)) {
                    arg.Message = $"CountProcessEnd: {year}";
                    var from = new DateTime(year, 4, 1);
                    var to = new DateTime(year, 6, 30);

                    var cond = new ProcessEndSearchCondition {
                        FromDate = from,
                        ToDate = to,
                        SortColumn = "StartDate",
                        McIdFilterEnabled = true,
                        SelectedMcIdList = machines,
                        Acending = false,
                    };
                    // The stopwatch covers only the search call, so the logged seconds leave out
                    // building the condition.
                    var sw = Stopwatch.StartNew();

                    var dat = Program.Service.SearchDwhProcessEnd(cond, limit, 0);
                    sw.Stop();
                    // Writes a comma-separated line per year: year, rows returned on this page,
                    // dat.Count, then elapsed seconds.
                    Program.AddLog($"CountProcessEnd: {year},{dat.ResultList.Count},{dat.Count},{sw.Elapsed.TotalSeconds}", false);
                }
            });
        }

        /// <summary>
        /// Initialises the fallback service first, then starts three remote-camera and callback
        /// calls in the background. They run concurrently, so they can reach the fallback path in
        /// any order.
        /// </summary>
        void button104_Click(object sender, EventArgs e) {
            Program.Service.InitFallbackService(true, "fallback-pc.example", new MachineInfoKey());

            Skin.Async(() => {
                Program.Service.NotifyRemoteCameraCapture(
                    new ServiceArgses.NotifyRemoteCameraCaptureArgs {
                        Timing = Remotes.RemoteCameraTiming.InputId,
                        RemoteMcId = "abc"
                    });
            });

            Skin.Async(() => {
                Program.Service.GetCallbackNotifications(false, new GetCallbackNotificationsArgs {
                    McId = "wqe"
                });
            });

            Skin.Async(() => {
                Program.Service.NotifyRemoteCameraComplete(
                    new ServiceArgses.NotifyRemoteCameraCompleteArgs {
                        TargetMcId = "zzz"
                    });
            });
        }

        /// <summary>
        /// Disposes the designer components only when disposing is true and the container exists,
        /// then always calls the base Dispose.
        /// </summary>
        protected override void Dispose(bool disposing) {
            if(disposing && (this.components != null)) {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
