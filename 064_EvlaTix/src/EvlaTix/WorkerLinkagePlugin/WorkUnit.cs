/*
 * Wraps one machine's operations as an enumerable sequence. Its span runs from the first
 * operation's begin to the last operation's end. It offers half-open tests for whether a moment
 * falls in that span or within an operation.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Operation = EvlaTix.KMLib.Operation;


namespace EvlaTix.WorkerLinkagePlugin {
    /// <summary>
    /// 1つの機械の稼動時間、作業時間の内訳のビュー
    /// </summary>
    public class WorkUnit : IEnumerable<Operation.Operation> {
        public DateTime BeginDate { get; }
        public DateTime EndDate { get; }
        public TimeSpan Duration => EndDate - BeginDate;
        private readonly List<Operation.Operation> _items;

        public WorkUnit(IList<Operation.Operation> operations) {
            // Copying the list means later changes to the caller's list do not reach this unit.
            _items = new List<Operation.Operation>(operations);
            // The span assumes the operations are given in time order. With no operations both
            // bounds are default, Duration is zero and IsInside is always false.
            BeginDate = _items.FirstOrDefault()?.BeginDate ?? default;
            EndDate = _items.LastOrDefault()?.EndDate ?? default;
        }

        public bool IsInside(DateTime dateTime) {
            return BeginDate <= dateTime && dateTime < EndDate;
        }

        public Operation.Operation IsInsideFirstOrDefault(DateTime dateTime) {
            return _items.FirstOrDefault(x => (x.BeginDate <= dateTime) && (dateTime < x.EndDate));
        }

        public IEnumerator<Operation.Operation> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
