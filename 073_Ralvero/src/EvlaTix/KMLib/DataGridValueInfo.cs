namespace EvlaTix.KMLib
{
    /// <summary>One cell of a grid as its Excel output writes it: the value and its number format ("" for none)</summary>
    public class DataGridValueInfo
    {
        public object Value { get; set; }
        public string Format { get; set; } = "";
    }
}
