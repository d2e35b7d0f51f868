/*
 * Runs in the helper process and executes an image-analysis sequence on request from the host.
 * Connect opens the IPC channel and starts a watchdog that closes the application once the host
 * connection is lost. ExecSeq receives a serialized config and image sizes, and reads each input
 * image from a named memory-mapped file. It runs the sequence and writes each output image into a
 * new named map, returning the map's key and size in ExecSeqResult. Output maps stay open in
 * DisposableManager until the next ExecSeq call, so the host can read them after this call
 * returns.
 */
using Ralvero.Common.Data;
using Err = Ralvero.Common.Data.Err;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.IO.MemoryMappedFiles;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Ralvero.Common.IA
{
    [EditorBrowsable(EditorBrowsableState.Never), Browsable(false)]
    internal class RemoteClient : IpcClientBase<RemoteServer, RemoteClient>
    {
        TimerWork Work { get; set; }
        public void Connect()
        {
            base.Connect("BelnoLor", "RemoteServer");
            this.Work = new TimerWork(IntMixIn.Sec(2), DoWork);
        }
        public void ExitClient()
        {
            this.Work.Cancel();
            Skin.Retry(10, (count) =>
            {
                // From the second attempt on, it waits half a second before calling
                // Application.Exit again.
                if (count >= 2) Thread.Sleep(DoubleMixIn.Sec(0.5));
                Application.Exit();
            });
            this.Work.Wait(IntMixIn.Sec(1));
        }
        private void DoWork()
        {
            // The watchdog does nothing until a server object exists; after that, a lost
            // connection starts ExitClient asynchronously.
            if (base.Server == null) return;
            if (base.IsConnected) return;
            Skin.Async(ExitClient);
        }

        public ExecSeqResult ExecSeq(ExecSeqArgs args)
        {
            IASeq seq = null;
            try
            {
                // Releases the output maps from the previous call, which the host finished reading
                // before it sent this request.
                this.DisposableManager.Dispose();

                seq = new IASeq();
                using (var ini = new IniOnMemory())
                {
                    ini.FromStrings(args.ConfigStr.SplitCRLF());
                    seq.Config.Read(ini);
                }

                var imgs = new ThreadSafeQueue<KeyValuePair<string, IplImage>>();
                Parallel.ForEach(args.ImageSizes, item =>
                {
                    Skin.Dispose((dis) =>
                    {
                        // Map names have the form "<args.Id>,<image key>" to match the names the
                        // host created, and item.Value is the byte length to read.
                        MemoryMappedFile cap = dis.Add(MemoryMappedFile.OpenExisting($"{args.Id},{item.Key}"));
                        MemoryMappedViewStream str = dis.Add(cap.CreateViewStream());
                        byte[] buf = new byte[item.Value];
                        str.Read(buf, 0, buf.Length);
                        IplImage img = buf.ToList().ToIplImage();
                        imgs.Enqueue(new KeyValuePair<string, IplImage>(item.Key, img));
                    });
                });

                IATaskResult input = new IATaskResult();
                foreach (var item in imgs.DequeueAll())
                    input.Images.Add(item.Key, item.Value);
                foreach (var item in args.Objects)
                    input.Objects.Add(item.Key, item.Value);
                seq.Result.Add("Input", input);

                if (seq.Config.Check(out string err, seq.Result).Not()) throw new Exception(err);

                GC.Collect();
                // Intermediate task results may be discarded only when no debug files are written,
                // because the debug branch below writes all of seq.Result.
                seq.CanDisposeWastedTasks = args.DebugFileWritable.Not();
                seq.Action();

                var result = new ExecSeqResult();
                // Without an "Output" entry, the result keeps its empty default dictionaries.
                var output = seq.Result.ValueOrDefault("Output");
                if (output != null)
                {
                    result.Objects = output.Objects.ToDictionary();

                    var imageSizes = new ThreadSafeQueue<KeyValuePair<string, int>>();
                    Parallel.ForEach(output.Images, item =>
                    {
                        var tmpBuf = item.Value.ToByteList().ToArray();
                        // These maps are named with this result's own Id and, unlike the input
                        // maps, are not disposed here.
                        MemoryMappedFile cap = this.DisposableManager.Add(MemoryMappedFile.CreateNew($"{result.Id},{item.Key}", tmpBuf.Length));
                        MemoryMappedViewStream str = this.DisposableManager.Add(cap.CreateViewStream());
                        str.Write(tmpBuf, 0, tmpBuf.Length);
                        imageSizes.Enqueue(new KeyValuePair<string, int>(item.Key, tmpBuf.Length));
                    });
                    result.ImageSizes = imageSizes.DequeueAll().ToDictionary();
                }

                if (args.DebugFileWritable)
                {
                    var dir = Program.AppDataPath.ToDir().GetDirectory("Result");
                    dir.Create();
                    seq.Result.WriteImageFiles(dir.FullName);
                    seq.Result.WriteIniFile(dir.GetFile("Result.ini").FullName);
                }
                seq.Result.Dispose();
                GC.Collect();

                return result;
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                seq?.Result.Dispose();
                // The error is recorded, any partial results are disposed, and a plain exception
                // with the formatted message is thrown to the caller.
                throw new Exception(ex.FormattedMessage());
            }
        }
        DisposableManager DisposableManager { get; } = new DisposableManager();
    }
    [Serializable]
    class ExecSeqArgs
    {
        /// <summary>
        /// Each instance gets a new GUID, used as the prefix of its memory-mapped file names so
        /// each call's maps are distinct.
        /// </summary>
        public string Id { get; } = Guid.NewGuid().ToString();
        public bool DebugFileWritable { get; set; }
        public string ConfigStr { get; set; } = "";
        public Dictionary<string, int> ImageSizes { get; set; } = new Dictionary<string, int>();
        public Dictionary<string, object> Objects { get; set; } = new Dictionary<string, object>();
    }
    [Serializable]
    class ExecSeqResult
    {
        public string Id { get; } = Guid.NewGuid().ToString();
        public Dictionary<string, int> ImageSizes { get; set; } = new Dictionary<string, int>();
        public Dictionary<string, object> Objects { get; set; } = new Dictionary<string, object>();
    }
}
