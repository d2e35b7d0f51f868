/*
 * Internal event-argument carriers, one holding an ErrInfo and one a message string, both set once
 * in the constructor.
 */
using System;

namespace Ralvero.Common.Data {
	internal class ErrSetEventArgs : EventArgs {
		public ErrInfo Info { get; }

		public ErrSetEventArgs(ErrInfo info) {
			this.Info = info;
		}
	}

	internal class ErrMsgBoxShowEventArgs : EventArgs {
		public string Msg { get; }

		public ErrMsgBoxShowEventArgs(string msg) {
			this.Msg = msg;
		}
	}
}
