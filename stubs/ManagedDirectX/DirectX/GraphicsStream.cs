// Stand-in for Managed DirectX's GraphicsStream (Microsoft.DirectX.GraphicsStream): a stream over the bytes
// of a vertex or index buffer, reading and writing arrays of structures.
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace Microsoft.DirectX
{
    public class GraphicsStream : MemoryStream
    {
        public GraphicsStream(byte[] buffer) : base(buffer, 0, buffer.Length, true, true) { }

        /// <summary>Reads one value of the structure type from the current position.</summary>
        public object Read(Type returnType)
        {
            return Read(returnType, 1).GetValue(0);
        }

        /// <summary>Reads ranks[0] elements of the structure type from the current position.</summary>
        public Array Read(Type returnType, params int[] ranks)
        {
            int count = ranks[0];
            Array a = Array.CreateInstance(returnType, count);
            int size = Marshal.SizeOf(returnType) * count;
            var bytes = new byte[size];
            int n = base.Read(bytes, 0, size);
            if (n < size) throw new EndOfStreamException();
            CopyBytes(bytes, a);
            return a;
        }

        /// <summary>Writes an array of structures (or one structure) at the current position.</summary>
        public void Write(object value)
        {
            byte[] bytes = ToBytes(value);
            base.Write(bytes, 0, bytes.Length);
        }

        /// <summary>The bytes of an array of blittable structures, or of one structure.</summary>
        public static byte[] ToBytes(object value)
        {
            Array a = value as Array;
            if (a == null) { a = Array.CreateInstance(value.GetType(), 1); a.SetValue(value, 0); }
            int size = a.Length == 0 ? 0 : Marshal.SizeOf(a.GetType().GetElementType()) * a.Length;
            var bytes = new byte[size];
            if (size == 0) return bytes;
            GCHandle h = GCHandle.Alloc(a, GCHandleType.Pinned);
            try { Marshal.Copy(h.AddrOfPinnedObject(), bytes, 0, size); }
            finally { h.Free(); }
            return bytes;
        }

        /// <summary>Fills an array of blittable structures from bytes.</summary>
        public static void CopyBytes(byte[] bytes, Array target)
        {
            if (target.Length == 0) return;
            GCHandle h = GCHandle.Alloc(target, GCHandleType.Pinned);
            try { Marshal.Copy(bytes, 0, h.AddrOfPinnedObject(), Math.Min(bytes.Length, Marshal.SizeOf(target.GetType().GetElementType()) * target.Length)); }
            finally { h.Free(); }
        }
    }
}
