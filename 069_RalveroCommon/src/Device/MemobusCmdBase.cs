using System;
using System.Collections.Generic;

namespace Ralvero.Common.Device
{
	/// <summary>
	/// One MEMOBUS command: its function codes (MFC, SFC), the argument bytes it sends, and the
	/// reply bytes after the function codes, which the sender stores in Results.
	/// </summary>
	abstract class MemobusCmdBase
	{
		/// <summary>Main function code (0x20: extended MEMOBUS).</summary>
		public byte MFC { get; protected set; }
		/// <summary>Sub function code.</summary>
		public byte SFC { get; protected set; }
		/// <summary>Set when no device answers; the commands then make their own reply.</summary>
		public bool IsDebug { get; set; }
		/// <summary>The reply's data bytes.</summary>
		public List<byte> Results { get; } = new List<byte>();

		/// <summary>The argument bytes that follow the function codes.</summary>
		public abstract List<byte> GetArgs();

		/// <summary>Length of the data added after the fixed arguments (a write's values).</summary>
		public virtual int GetAddLength()
		{
			return 0;
		}
	}
}
