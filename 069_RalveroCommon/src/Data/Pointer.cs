/*
 * Copies count consecutive unmanaged values starting at a pointer into a new array or list; the
 * caller must ensure that many elements are readable, and a count of zero gives an empty result.
 */
using System.Collections.Generic;

namespace Ralvero.Common.Data
{
    public static class Pointer
    {
        public unsafe static T[] ToArray<T>(T* p, int count) where T : unmanaged
        {
            var result = new T[count];

            for (var i = 0; i < count; i++)
            {
                result[i] = p[i];
            }

            return result;
        }

        public unsafe static List<T> ToList<T>(T* p, int count) where T : unmanaged
        {
            var result = new List<T>(count);

            for (var i = 0; i < count; i++)
            {
                result.Add(p[i]);
            }

            return result;
        }
    }
}
