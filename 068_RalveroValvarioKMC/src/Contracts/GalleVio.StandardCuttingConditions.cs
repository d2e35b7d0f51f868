// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.AzureDb;
using Ralvero.Common.Data;

namespace GalleVio.StandardCuttingConditions
{
    /// <summary>The answer to the start of an edit: the session that holds the lock and the conditions it edits</summary>
    public partial class BeginEditingStandardCCResult
    {
        /// <summary>Another session holds the lock (no session was opened)</summary>
        public bool IsErrorByLocked { get; set; }
        public RemoteSessionId SessionId { get; set; }
        public StandardCuttingConditionList Conditions { get; set; } = new StandardCuttingConditionList();
    }

    /// <summary>
    /// A company's standard cutting conditions. As a config it copies, compares and confirms the discard of
    /// its items (kept as one DataContractSerializer value).
    /// </summary>
    public partial class StandardCuttingConditionList : ConfigBase
    {
        public List<StandardCuttingCondition> Items { get; set; } = new List<StandardCuttingCondition>();

        public StandardCuttingCondition this[int index] => Items[index];

        /// <summary>Newest update first, then by id</summary>
        public void SortItems()
            => Items = Items.OrderByDescending(x => x.UpdateDate).ThenBy(x => x.ID).ToList();

        private IniFlow<StandardCuttingConditionList> Flow
        {
            get
            {
                var flow = new IniFlow<StandardCuttingConditionList>(this);
                flow.AddByDataContractSerializer(x => x.Items, new List<StandardCuttingCondition>());
                return flow;
            }
        }
        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
