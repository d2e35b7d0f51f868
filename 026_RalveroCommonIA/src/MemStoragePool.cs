/*
 * Reuses CvMemStorage instances. Create hands out the first storage whose matching Uses flag is
 * false, or allocates and appends a new one. Release clears a storage and marks it free again.
 * Both lists grow together under a lock on MemStorages, so index i in one always describes index i
 * in the other.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    internal static class MemStoragePool
    {
        private static List<CvMemStorage> MemStorages { get; set; }
        private static List<bool> Uses { get; set; }


        static MemStoragePool()
        {
            MemStorages = new List<CvMemStorage>();
            Uses = new List<bool>();
        }

        public static CvMemStorage Create()
        {
            lock (MemStorages)
            {
                for (int i = 0; i < MemStorages.Count; i++)
                {
                    if (!Uses[i])
                    {
                        // A disposed storage is only logged here; it is still marked used and
                        // returned.
                        if (MemStorages[i].IsDisposed)
                        {
                            Log.Add("MemStoragePool.Create Error   IsDisposed=true", true);
                        }
                        Uses[i] = true;
                        return MemStorages[i];
                    }
                }

                MemStorages.Add(Cv.CreateMemStorage());
                Uses.Add(true);
                return MemStorages.Last();
            }
        }

        public static void Release(CvMemStorage storage)
        {
            lock (MemStorages)
            {
                storage.Clear();
                for (int i = 0; i < MemStorages.Count; i++)
                {
                    // The comparison is by reference, so a storage not in the list is still
                    // cleared but changes no flag.
                    if (MemStorages[i] == storage)
                    {
                        Uses[i] = false;
                    }
                }
            }
        }
    }
}
