/*
 * Records how long forms stayed open and how long processes started through Bridavel and Bridavel2
 * ran, then uploads those records in the background. Init opens a SQLite-backed string queue and
 * subscribes to the events. It also hands DoWork to a TimerWork built with 5 seconds. Every event
 * ends in AddItem, which serializes a ViewerUsageHistoryItem and enqueues the text. DoWork peeks a
 * batch, uploads it and only then dequeues it. The queue and the shared serializer are used from
 * event and timer threads, so each access goes through Lock.
 */
using System;
using System.Diagnostics;
using System.Runtime.Serialization;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Bridavels;
using GalleVio;
using GalleVio.AzureDb;

namespace EvlaTix.KMV.UsageHistories;
static class UsageHistorySeq
{
    static QueueOnSQLite<string> Items { get; set; }
    static TimerWork Work { get; set; }
    static DataContractSerializer Serializer { get; } = new DataContractSerializer(typeof(ViewerUsageHistoryItem));

    public static void Init()
    {
        var path = Program.TempDir.ToDir().GetFile(@"UsageHistory\Items.db");
        path.Directory.Create();
        Items = new QueueOnSQLite<string>(path, true);
        FormExtensionInfo.FormClosedCommon += Form_FormClosedCommon;
        Bridavel.ProcessStartingCommon += Bridavel_ProcessStartingCommon;
        Bridavel2.ProcessStartingCommon += Bridavel2_ProcessStartingCommon;
        Work = new TimerWork(5.Sec(), DoWork);
    }

    public static void Term()
    {
        // The worker is cancelled before the queue is disposed, so DoWork cannot touch a disposed
        // queue; the handlers are then removed in reverse order of Init.
        Work?.CancelAndWait(3.Sec());

        Bridavel2.ProcessStartingCommon -= Bridavel2_ProcessStartingCommon;
        Bridavel.ProcessStartingCommon -= Bridavel_ProcessStartingCommon;
        FormExtensionInfo.FormClosedCommon -= Form_FormClosedCommon;
        Items.Dispose();
    }

    private static void DoWork()
    {
        while (true)
        {
            // Stops the pass while offline; the queued items stay on disk for a later pass.
            if (Program.Service.IsConnected.Not()) return;
            if (0 < Items.Count)
            {
                var count = Items.Count.ToUnder(10);
                // Peek rather than dequeue, so if UpdateViewerUsageHistory throws, the batch is
                // still in the queue.
                var strItems = Items.Lock(() => Items.PeekRange(count));
                var items = Serializer.Lock(() =>
                {
                    return strItems.ToList(str =>
                    {
                        return Serializer.GetObject<ViewerUsageHistoryItem>(str);
                    });
                });

                Program.Service.UpdateViewerUsageHistory(items);
                // items has one entry per peeked string, so exactly the uploaded batch is removed.
                Items.Lock(() => Items.DequeueRange(items.Count));
                0.1.Sec().Sleep();
            }
            else
            {
                return;
            }
        }
    }

    private static void Form_FormClosedCommon(object sender, EventArgs e)
    {
        var form = sender as FormExtensionInfo;
        if (form is null) return;
        if (form.UsageHistorySupport.Not()) return;
        // Developer-only check: with Japanese resources, the window title must start with TextJp,
        // because TextJp is recorded as the form name.
        if (Program.Config.DeveloperDebug && (ResString.Language == "JP") && form.Form.Text.StartsWith(form.TextJp).Not())
        {
            Program.ShowErrMsgBox("frm.Text.StartsWith(frm.TextJp).Not()");
        }
        AddItem(form.LoadDate, form.GetActiveTime(), form.TextJp);
    }

    private static void AddItem(DateTimeOffset beginDate, TimeSpan span, string formName)
    {
        var item = new ViewerUsageHistoryItem();
        // BeginDate is stored as local time, to match EndDate, which comes from DateTime.Now.
        item.BeginDate = beginDate.LocalDateTime;
        item.EndDate = DateTime.Now;
        item.Span = span;
        item.FormName = formName ?? "";
        item.CopyPersonalInfoFrom(Program.Config.App);
        item.PcName = Program.Service.LoginPcName;
        item.PcUser = Program.Service.LoginPcUser;
        item.ClientIpAddress = "";
        item.SelsarenMicsLoginUser = Program.Service.OperationUserName;
        item.Language = Program.Config.App.Language;
        item.PcAuthenticationKey = "";

        var str = Serializer.Lock(() =>
        {
            return Serializer.GetText(item);
        });

        Items.Lock(() =>
        {
            Items.Enqueue(str);
        });
    }

    private static void Bridavel_ProcessStartingCommon(object sender, Process process)
    {
        AddProcess(process, "BRIDAVEL");
    }

    private static void Bridavel2_ProcessStartingCommon(object sender, Process process)
    {
        AddProcess(process, "BRIDAVEL2");
    }

    private static void AddProcess(Process process, string name)
    {
        // The tag set here is read back in Process_Exited as the FormName.
        process.SetExtensionValue("Name", name);
        // Without EnableRaisingEvents, Process does not raise Exited.
        process.EnableRaisingEvents = true;
        process.Exited += Process_Exited;
    }

    private static void Process_Exited(object sender, EventArgs e)
    {
        var process = sender as Process;
        if (process is null) return;
        var name = process.GetExtensionValue("Name", "");
        // For a process, the span is the wall time from start to exit.
        AddItem(process.StartTime, process.ExitTime - process.StartTime, name);
    }
}
