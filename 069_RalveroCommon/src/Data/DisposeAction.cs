/*
 * Wraps a callback as IDisposable for using blocks. Every Dispose call runs the callback again,
 * and a null callback does nothing.
 */
using System;

namespace Ralvero.Common.Data {
	public class DisposeAction : IDisposable {
		Action Action { get; }

		public DisposeAction(Action action) {
			this.Action = action;
		}

		public void Dispose() {
			this.Action?.Invoke();
		}
	}
}
