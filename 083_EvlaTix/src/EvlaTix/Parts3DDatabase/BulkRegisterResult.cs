/*
 * Holds the registration outcome for one part number and source file; a part counts as registered
 * exactly when FailReason is null or whitespace.
 */
using Ralvero.Common.Data;

namespace EvlaTix.Parts3DDatabase
{
	public class BulkRegisterResult
	{
		public string PartsNum { get; }

		public string FileName { get; set; }

		public string FailReason { get; set; }

		public bool Success => FailReason.IsNullOrWhiteSpace();

		public BulkRegisterResult(string partsNum, string fileName, string failReason)
		{
			PartsNum = partsNum;
			FileName = fileName;
			FailReason = failReason;
		}
	}
}
