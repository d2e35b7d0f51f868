/*
 * Host-side counterpart that starts the helper process and forwards sequence runs to it. ExecSeq
 * serializes the sequence config and copies each input image into a named memory-mapped file. It
 * waits briefly for the client and calls the client's ExecSeq. It then reads the returned output
 * images from the maps the client created and fills seq.Output.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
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
    internal class RemoteServer : IpcServerBase<RemoteServer, RemoteClient>
    {
        public RemoteServer() : base("BelnoLor", "RemoteServer") { }
        public void Init(FileInfo exeFile)
        {
            exeFile.Refresh();
            System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo(exeFile.FullName) { WindowStyle = System.Diagnostics.ProcessWindowStyle.Minimized });
        }
        public void Term()
        {
            if (base.IsConnected.Not()) return;
            // Any exception from the client's ExitClient is ignored.
            Skin.ExceptionIgnore(() => base.Client.ExitClient());
        }
        public void ExecSeq(IARunnerSeq seq)
        {
            var result = Skin.Dispose((dis) =>
            {
                ExecSeqArgs args = new ExecSeqArgs();

                args.Objects = seq.Input.Objects;
                args.DebugFileWritable = seq.DebugFileWritable;

                //Setup exec mode
                var taskConfigInput = seq.Config.GetTask("Input");
                // The Input task is disabled in seq.Config itself before writing, because the
                // client adds the transferred images and objects under "Input" on its own.
                if (taskConfigInput != null) taskConfigInput.Enabled = false;
                using (var ini = new IniOnMemory())
                {
                    seq.Config.Write(ini, true);
                    // Lines are joined with "\n", and the client splits them again with SplitCRLF.
                    args.ConfigStr = ini.ToStrings().JoinStr("\n");
                }

                var imageSizes = new ThreadSafeQueue<KeyValuePair<string, int>>();
                Parallel.ForEach(seq.Input.Images, item =>
                {
                    var tmpBuf = item.Value.ToByteList().ToArray();
                    // The maps are registered with dis, so they stay open until the client call
                    // below returns and the client can open them by name.
                    MemoryMappedFile cap = dis.Add(MemoryMappedFile.CreateNew($"{args.Id},{item.Key}", tmpBuf.Length));
                    MemoryMappedViewStream str = dis.Add(cap.CreateViewStream());
                    str.Write(tmpBuf, 0, tmpBuf.Length);
                    imageSizes.Enqueue(new KeyValuePair<string, int>(item.Key, tmpBuf.Length));
                });
                args.ImageSizes = imageSizes.DequeueAll().ToDictionary();

                var stw = System.Diagnostics.Stopwatch.StartNew();
                // Polls every millisecond for up to three seconds; the client call is made whether
                // or not the connection came up.
                while (true)
                {
                    if (base.IsConnected) break;
                    if (stw.Elapsed >= IntMixIn.Sec(3)) break;
                    Thread.Sleep(1);
                }
                return base.Client.ExecSeq(args);
            });

            var imgs = new ThreadSafeQueue<KeyValuePair<string, IplImage>>();
            Parallel.ForEach(result.ImageSizes, item =>
            {
                Skin.Dispose((dis) =>
                {
                    // Reads the client's output maps, which the client keeps open until its next
                    // ExecSeq.
                    MemoryMappedFile cap = dis.Add(MemoryMappedFile.OpenExisting($"{result.Id},{item.Key}"));
                    MemoryMappedViewStream str = dis.Add(cap.CreateViewStream());
                    byte[] buf = new byte[item.Value];
                    str.Read(buf, 0, buf.Length);
                    IplImage img = buf.ToList().ToIplImage();
                    imgs.Enqueue(new KeyValuePair<string, IplImage>(item.Key, img));
                });
            });
            foreach (var item in imgs.DequeueAll())
                seq.Output.Images.Add(item.Key, item.Value);
            foreach (var item in result.Objects)
                seq.Output.Objects.Add(item.Key, item.Value);
        }
    }
}
