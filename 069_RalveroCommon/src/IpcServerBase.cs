/*
 * Server side of a two-way remoting pair. The constructor registers a channel on the known port
 * and publishes this object under the object name. Attach stores the client's proxy, process and
 * file name and calls back the client's Attach with the server's own, so each side knows the
 * other. Detach clears that state, IsConnected pings the client, and Disconnect unpublishes the
 * object.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using Ralvero.Common.Data;
using System.Reflection;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Ipc;

namespace Ralvero.Common
{
  public abstract class IpcServerBase<TServer, TClient> : MarshalByRefObject
    where TServer : IpcServerBase<TServer, TClient>
    where TClient : IpcClientBase<TServer, TClient>
  {
    protected TClient Client { get; private set; }
    public string ClientFileName { get; private set; } = "";
    public Process ClientProcess { get; private set; }

    protected IpcServerBase(string serverPortName, string serverObjectName)
    {
      IpcBothConnectionChannel.Create(serverPortName);
      // Remote callers reach this instance under serverObjectName, exposed as TServer.
      RemotingServices.Marshal(this, serverObjectName, typeof(TServer));
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    public void Attach(TClient client, int clientProcessId, string clientFileName)
    {
      Client = client;
      ClientProcess = Process.GetProcessById(clientProcessId);
      ClientFileName = clientFileName;

      // The pattern check also skips the callback when the client passed in is null.
      if (Client is IpcClientBase<TServer, TClient> c)
        c.Attach(Process.GetCurrentProcess().Id, Path.GetFileName(Assembly.GetEntryAssembly()?.Location ?? ""));
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    public void Detach()
    {
      Client = null;
      // Disposes the client's process handle taken in Attach.
      ClientProcess?.Dispose();
      ClientProcess = null;
      ClientFileName = "";
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    public override object InitializeLifetimeService()
    {
      // A null lease keeps the published object alive until Disconnect.
      return null;
    }

    public bool IsConnected
    {
      get
      {
        if (Client != null)
        {
          try
          {
            // Any exception marks the client as gone, and IsConnected stays false afterwards.
            Client.CheckConnected();
          }
          catch
          {
            Client = null;
          }
        }
        return Client != null;
      }
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    public void CheckConnected()
    {
    }

    protected void Disconnect()
    {
      // Errors from unpublishing are logged through Skin.ExceptionLog rather than thrown.
      Skin.ExceptionLog(() => RemotingServices.Disconnect(this));
    }
  }
}
