/*
 * Client side of a two-way remoting pair. Connect registers its own listening channel on a random
 * port, gets a proxy to the server object, and calls Attach on it with itself, its process id and
 * entry assembly file name. The server then calls Attach here with its own id and name.
 * IsConnected pings the server through CheckConnected and drops the proxy when that fails.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Runtime.Remoting;

namespace Ralvero.Common
{
  public abstract class IpcClientBase<TServer, TClient> : MarshalByRefObject
    where TServer : IpcServerBase<TServer, TClient>
    where TClient : IpcClientBase<TServer, TClient>
  {
    protected TServer Server { get; private set; }
    public string ServerFileName { get; private set; } = "";
    public Process ServerProcess { get; private set; }

    protected void Connect(string serverPortName, string serverObjectName)
    {
      // The client needs a listening channel of its own so the server can call back into it.
      IpcBothConnectionChannel.Create(Guid.NewGuid().ToString());
      // GetObject only builds a proxy; Attach below is the first call that reaches the server.
      Server = Activator.GetObject(typeof(TServer), $"ipc://{serverPortName}/{serverObjectName}") as TServer;
      Server.Attach(this as TClient, Process.GetCurrentProcess().Id, Path.GetFileName(Assembly.GetEntryAssembly()?.Location ?? ""));
    }

    protected void Disconnect()
    {
      // Called on the proxy as it is: Mono aborts on a call through the proxy cast to the generic base
      Server?.Detach();
      Server = null;
      ServerProcess?.Dispose();
      ServerProcess = null;
      ServerFileName = "";
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    public void Attach(int serverProcessId, string serverFileName)
    {
      // The process handle is kept until Disconnect disposes it.
      ServerProcess = Process.GetProcessById(serverProcessId);
      ServerFileName = serverFileName;
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    public override object InitializeLifetimeService()
    {
      // A null lease keeps this object reachable for the life of the process.
      return null;
    }

    public bool IsConnected
    {
      get
      {
        if (Server != null)
        {
          try
          {
            // Any exception marks the server as gone, and IsConnected stays false afterwards.
            Server.CheckConnected();
          }
          catch
          {
            Server = null;
          }
        }
        return Server != null;
      }
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    public void CheckConnected()
    {
    }
  }
}
