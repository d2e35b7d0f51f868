namespace EvlaTix.KMV.DataSources
{
    /// <summary>One column of a data grid and of its Excel output: the property it shows, its header and width</summary>
    public partial class GridDisplayInfo
    {
        /// <summary>Name of the property the column shows</summary>
        public string DisplayProperty { get; set; } = "";
        public string Header { get; set; } = "";
        public int Width { get; set; }
        /// <summary>Shown only in the detailed view</summary>
        public bool IsDetail { get; set; }
    }
}
