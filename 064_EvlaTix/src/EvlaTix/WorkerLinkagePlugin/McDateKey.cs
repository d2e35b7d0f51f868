/*
 * Pairs a machine ID string with a date as one immutable value, usable as a lookup key.
 */
namespace EvlaTix.WorkerLinkagePlugin
{
    internal struct McDateKey
    {
        public string McId { get; }
        public System.DateTime Date { get; }

        public McDateKey(string mcId, System.DateTime date)
        {
            McId = mcId;
            Date = date;
        }
    }
}
