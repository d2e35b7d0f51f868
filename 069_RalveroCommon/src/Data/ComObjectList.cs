/*
 * Collects COM objects as they are created, and on Dispose releases each non-null one with
 * Marshal.ReleaseComObject.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using Ralvero.Common.Data;

namespace Ralvero.Common.Data {
    public class ComObjectList : IDisposable {
        private List<object> List { get; } = new List<object>();

        public void Dispose() {
            foreach (var obj in List) {
                try {
                    if (obj != null) {
                        Marshal.ReleaseComObject(obj);
                    }
                } catch (Exception ex) {
                    // A failed release is recorded and the loop goes on, so one bad object doesn't
                    // keep the rest from being released.
                    Err.Common.SetErr(ex);
                }
            }

            List.Clear();
        }

        /// <summary>
        /// Returns its argument so a creation call can be wrapped inline.
        /// </summary>
        public T Add<T>(T obj) {
            List.Add(obj);

            return obj;
        }
    }
}
