namespace GalleVio.WcfClass
{
    /// <summary>
    /// One optional filter of a search condition: the value, and whether the filter is on.
    /// </summary>
    public class SearchConditionInfo<T> where T : new()
    {
        public bool Enabled { get; set; }

        public T Info { get; set; } = new T();

        public SearchConditionInfo()
        {
        }

        public SearchConditionInfo(bool enabled, T info)
        {
            Enabled = enabled;
            Info = info;
        }
    }
}
