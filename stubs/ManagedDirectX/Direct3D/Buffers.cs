// Stand-in for Managed DirectX's vertex and index buffers (Microsoft.DirectX.Direct3D.VertexBuffer,
// IndexBuffer): managed byte arrays, locked as GraphicsStreams.
using System;

namespace Microsoft.DirectX.Direct3D
{
    public struct VertexBufferDescription
    {
        public int Size;
        public VertexFormats VertexFormat;
    }

    public abstract class GraphicsBuffer : IDisposable
    {
        internal byte[] Data;
        /// <summary>Counts writes, so readers can tell their decoded copy is stale.</summary>
        internal int Version;

        internal GraphicsBuffer(byte[] data) { Data = data; }

        public int SizeInBytes { get { return Data.Length; } }

        /// <summary>A stream over the buffer's bytes from offsetToLock (sizeToLock 0: to the end).</summary>
        public GraphicsStream Lock(int offsetToLock, int sizeToLock, LockFlags flags)
        {
            Version++;
            var s = new GraphicsStream(Data);
            s.Position = offsetToLock;
            return s;
        }

        public void Unlock() { Version++; }

        /// <summary>Copies an array of structures (or one structure) into the buffer at lockAtOffset.</summary>
        public void SetData(object data, int lockAtOffset, LockFlags flags)
        {
            byte[] b = GraphicsStream.ToBytes(data);
            Buffer.BlockCopy(b, 0, Data, lockAtOffset, Math.Min(b.Length, Data.Length - lockAtOffset));
            Version++;
        }

        public void Dispose() { }
    }

    public class VertexBuffer : GraphicsBuffer
    {
        readonly VertexFormats format;

        public VertexBuffer(Device device, int sizeOfBufferInBytes, Usage usage, VertexFormats vertexFormat, Pool pool)
            : base(new byte[sizeOfBufferInBytes])
        {
            format = vertexFormat;
        }

        internal VertexBuffer(byte[] data, VertexFormats vertexFormat) : base(data) { format = vertexFormat; }

        public VertexBufferDescription Description
        {
            get { return new VertexBufferDescription { Size = Data.Length, VertexFormat = format }; }
        }

        internal VertexFormats Format { get { return format; } }
    }

    public class IndexBuffer : GraphicsBuffer
    {
        internal readonly bool Is32Bit;
        internal IndexBuffer(byte[] data, bool is32Bit) : base(data) { Is32Bit = is32Bit; }
    }
}
