/*
 * Allocates an array and pins it with a GCHandle so the garbage collector cannot move it, exposing
 * its fixed address as ArrayPtr. The handle is held from construction until Dispose, which frees
 * it and clears Array and ArrayPtr. After Dispose, Count, the indexer and enumeration cannot be
 * used because Array is null.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace Ralvero.Common.Data;

public class PinnedArray<TValuie> : IDisposable, IEnumerable<TValuie>
{
    public TValuie[] Array { get; private set; }
    GCHandle GCHandle { get; }
    public IntPtr ArrayPtr { get; private set; }
    public PinnedArray(int count)
    {
        Array = new TValuie[count];
        //인스턴스의 주소를 얻어옴. 개체생성시 핸들도같이 줌.
        GCHandle = GCHandle.Alloc(Array, GCHandleType.Pinned);
        // The address stays valid only while the handle is allocated, that is, until Dispose.
        ArrayPtr = GCHandle.AddrOfPinnedObject();
    }
    public PinnedArray(IEnumerable<TValuie> collection)
    {
        Array = collection.ToArray();
        //인스턴스의 주소를 얻어옴. 개체생성시 핸들도같이 줌.
        GCHandle = GCHandle.Alloc(Array, GCHandleType.Pinned);
        ArrayPtr = GCHandle.AddrOfPinnedObject();
    }
    public void Dispose()
    {
        // Freeing the handle lets the array move again, so any copy of ArrayPtr must not be used
        // afterwards.
        GCHandle.Free();
        Array = null;
        ArrayPtr = IntPtr.Zero;
    }
    public int Count
    {
        get
        {
            return Array.Length;
        }
    }

    public TValuie this[int index]
    {
        get
        {
            return Array[index];
        }
        set
        {
            Array[index] = value;
        }
    }

    public IEnumerator<TValuie> GetEnumerator()
    {
        foreach (var item in Array)
        {
            yield return item;
        }
    }

    IEnumerator IEnumerable.GetEnumerator()
    {
        return GetEnumerator();
    }
}
