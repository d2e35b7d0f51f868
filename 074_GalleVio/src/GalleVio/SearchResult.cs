using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio
{
    /// <summary>
    /// The rows a server search returns (one page of them, as limit and offset asked).
    /// </summary>
    public class SearchResult<T>
    {
        public List<T> ResultList { get; set; } = new List<T>();

        /// <summary>The count of rows the search matched (all pages)</summary>
        public int Count { get; set; }

        /// <summary>The server's message (empty when the search went well)</summary>
        public string Message { get; set; } = "";

        public SearchResult()
        {
        }

        public SearchResult(IEnumerable<T> items)
        {
            ResultList = items.ToList();
        }

        /// <summary>The same rows, each converted, e.g. to the interface a plug-in reads them by.</summary>
        public SearchResult<TOut> Cast<TOut>(Func<T, TOut> convert) => new SearchResult<TOut>(ResultList.Select(convert)) { Count = Count, Message = Message };
    }
}
