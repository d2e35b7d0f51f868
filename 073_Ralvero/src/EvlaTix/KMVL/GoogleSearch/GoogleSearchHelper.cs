/*
 * Decides whether web search is offered and builds keyword sets for finding a tool's PDF.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using static Ralvero.Common.Data.ExceptionMixIn;

namespace EvlaTix.KMVL.GoogleSearch
{
	public class GoogleSearchHelper
	{
		public static bool IsWebSearchableCountry()
		{
			return !AnyClass.IsChinaPc();
		}

		public static List<List<string>> CreateKeywordsForToolPdf(string modelNo1, string chipMaker)
		{
			// If either argument is null or empty, an error box is shown and null is returned, so
			// callers must check for null.
			if (modelNo1.IsNullOrEmpty() || chipMaker.IsNullOrEmpty())
			{
				App.ShowErrMsgBox(ResStr(1), MsgBoxButtons.OK);
				return null;
			}

			// The model number is quoted so it is searched as an exact phrase. For example, model
			// ABC and maker X give ["\"ABC\"","pdf","X"] and then ["\"ABC\"","X"].
			return new List<List<string>> {
				new List<string> { "\"" + modelNo1 + "\"", "pdf", chipMaker },
				new List<string> { "\"" + modelNo1 + "\"",        chipMaker },
			};
		}
		
		private static string ResStr(int no) => Program.ResStr.Get(nameof(GoogleSearchHelper), no);
	}
}
