using System.Runtime.InteropServices;

namespace EvlaTix.VtDeviceLib {
    /// <summary>
    /// Unmanaged blocks for the driver's parameter and data buffers (sizes in bytes), zero-filled,
    /// freed with Free.
    /// </summary>
    static unsafe class Memory {
        public static void* Alloc(int size) {
            var p = (byte*)Marshal.AllocHGlobal(size);
            for (int i = 0; i < size; ++i) {
                p[i] = 0;
            }
            return p;
        }

        public static void Free(void* p) {
            Marshal.FreeHGlobal((System.IntPtr)p);
        }
    }
}
