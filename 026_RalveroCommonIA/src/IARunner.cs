/*
 * Owns a single RemoteServer that Init starts from an executable file and Term shuts down.
 * CreateSeq hands out sequences, each carrying a config, an input result and an output result.
 * Calling Action on a sequence routes it back through its runner to the server's ExecSeq.
 */
using System;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.CompilerServices;
using Ralvero.Common.Data;
using op = OpenCvSharp;
using Ionic.Zip;
using opex = OpenCvSharp.Extensions;
using Ralvero.Common.UI;

namespace Ralvero.Common.IA {
  public class IARunner {

    RemoteServer Server { get; } = new RemoteServer();

    public void Init( FileInfo exeFile ) {
      Server.Init( exeFile );
    }

    public void Term() {
      Server.Term();
    }

    public IARunnerSeq CreateSeq() {
      return new IARunnerSeq( this );
    }

    internal void ExecSeq( IARunnerSeq seq ) {
      Server.ExecSeq( seq );
    }
  }

  public class IARunnerSeq : IDisposable {

    IARunner Runner { get; }

    public bool DebugFileWritable { get; set; }

    public IAConfig Config { get; set; } = new IAConfig();

    public IATaskResult Input { get; set; } = new IATaskResult();

    public IATaskResult Output { get; } = new IATaskResult();

    /// <summary>
    /// Because this constructor is internal, callers outside the assembly obtain sequences only
    /// through IARunner.CreateSeq.
    /// </summary>
    internal IARunnerSeq( IARunner runner ) {
      Runner = runner;
    }

    public void Action() {
      Runner.ExecSeq( this );
    }

    /// <summary>
    /// Only Input and Output are disposed, and Input is whatever object is assigned to it at that
    /// moment; Config is left alone.
    /// </summary>
    public void Dispose() {
      Input.Dispose();
      Output.Dispose();
    }
  }
}
