/*
 * Raises an EventHandler with EventArgs.Empty and does nothing when no handler is attached; the
 * one-argument overload sends a null sender.
 */
using System;

namespace Ralvero.Common.Data {
	public static class EventHandlerMixIn {
		public static void Invoke(this EventHandler target) {
			target?.Invoke(null, EventArgs.Empty);
		}

		public static void Invoke(this EventHandler target, object sender) {
			target?.Invoke(sender, EventArgs.Empty);
		}
	}
}
