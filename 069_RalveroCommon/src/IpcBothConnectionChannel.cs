/*
 * IPC remoting channel that both listens on a named port and can make outgoing calls, using a
 * binary server formatter with TypeFilterLevel.Full so object references such as client callbacks
 * can be passed. Create returns an already registered channel with the same port name, or builds a
 * new one with retries and registers it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Ipc;
using System.Runtime.Serialization.Formatters;

namespace Ralvero.Common
{
    public class IpcBothConnectionChannel : IpcChannel
    {
        public string PortName { get; }

        /// <summary>
        /// A fresh Guid name per channel keeps ChannelServices from rejecting a second channel with
        /// a duplicate name.
        /// </summary>
        public IpcBothConnectionChannel(string portName)
            : base(new Dictionary<string, string>()
            {
                {"name", Guid.NewGuid().ToString()},
                {"portName", portName},
            }, null, new BinaryServerFormatterSinkProvider() { TypeFilterLevel = TypeFilterLevel.Full })
        {
            PortName = portName;
        }

        public static IpcBothConnectionChannel Create(string portName)
        {
            foreach (var c in ChannelServices.RegisteredChannels.OfType<IpcBothConnectionChannel>())
            {
                if (c != null && c.PortName == portName)
                    return c;
            }

            IpcBothConnectionChannel channel = null;
            // The lambda sleeps 100 ms before building the channel when count is 2 or more.
            Skin.Retry(100, count =>
            {
                if (count >= 2)
                    System.Threading.Thread.Sleep(100);
                channel = new IpcBothConnectionChannel(portName);
            });
            // Security is requested except when running on Mono, detected by the Mono.Runtime
            // type.
            ChannelServices.RegisterChannel(channel, Type.GetType("Mono.Runtime") == null);
            return channel;
        }
    }
}
