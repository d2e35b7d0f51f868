/*
 * Gathers IDisposable objects and disposes them together under a lock on the instance. Null
 * objects are skipped. Stack.ToArray lists the newest item first, so disposal runs in the reverse
 * order of adding.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Ralvero.Common.Data {
	public class DisposableManager : IDisposable {
		Stack<IDisposable> _Disposables { get; }

		public DisposableManager() {
			this._Disposables = new Stack<IDisposable>();
		}

		public T Add<T>(T obj) where T : class, IDisposable {
			lock (this) {
				if (obj != null) this._Disposables.Push(obj);
				return obj;
			}
		}

		public IEnumerable<T> AddRange<T>(IEnumerable<T> objs) where T : class, IDisposable {
			lock (this) {
				foreach (var obj in objs) this.Add(obj);
				// Returns the same sequence it was given, after enumerating it once to add each
				// item.
				return objs;
			}
		}

		public void Dispose() {
			lock (this) {
				// If one Dispose throws, the loop stops and Clear does not run, so the remaining
				// items stay in the stack.
				foreach (var d in this._Disposables.ToArray()) d?.Dispose();
				this._Disposables.Clear();
			}
		}

		public ReadOnlyCollection<IDisposable> AsReadOnly() {
			lock (this) {
				return this._Disposables.ToArray().ToList().AsReadOnly();
			}
		}
	}
}
