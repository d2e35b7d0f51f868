/*
 * Groups the per-part results for one source file and adds the file name, an error flag and a
 * message. The success and fail counts are recomputed from the items on every access, and together
 * they always equal Count.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.Parts3DDatabase
{
	public class BulkRegisterResultCollection : List<BulkRegisterResult>
	{
		public string FileName { get; set; }

		public bool IsError { get; set; }

		public bool HasSuccess => this.Any((BulkRegisterResult x) => x.Success);

		public int SuccessCount => this.Count((BulkRegisterResult x) => x.Success);

		public int FailCount => this.Count((BulkRegisterResult x) => x.Success.Not());

		public string Message { get; set; } = "";

		public BulkRegisterResultCollection(string fileName)
		{
			FileName = fileName;
		}
	}
}
