/*
 * Records an error category, message, exception and creation time. A blank message falls back to
 * the exception's formatted text. A message already starting with "[" clears Category, so FullMsg
 * adds no second prefix. A blank final message marks a cancel.
 */
using System;

namespace Ralvero.Common.Data {
	public class ErrInfo {
		public string     Category  { get; }
		public string     Msg       { get; }
		public Exception  Exception { get; }
		public DateTime   Date      { get; }

		public ErrInfo(string category, string msg, Exception ex) {
			this.Category  = category;
			this.Msg       = msg;
			this.Exception = ex;

			this.Date      = DateTime.Now;

			if (msg.IsNullOrWhiteSpace() && this.Exception != null)
				this.Msg = this.Exception.FormattedMessage();

			// Checks the message as passed, not the fallback: ("IO","[Net] timeout") gives "[Net]
			// timeout", while ("IO","timeout") gets the "[{0}] {1}" prefix.
			if (msg != null && msg.StartsWith("["))
				this.Category = "";
		}

		public string FullMsg {
			get {
				if (this.IsCancel) return "";

				var msg = this.Msg;
				if (this.Category.IsNullOrWhiteSpace().Not())
					msg = "[{0}] {1}".FormatStr(this.Category, msg);
				return msg;
			}
		}

		public bool IsCancel => this.Msg.IsNullOrWhiteSpace();
	}
}
