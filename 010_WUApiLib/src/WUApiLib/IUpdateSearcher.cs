namespace WUApiLib {
    using System.Runtime.InteropServices;


    /// <summary>
    /// Embedded COM view of the searcher; Search takes the agent's criteria text, e.g.
    /// "IsInstalled=0 and Type='Software'".
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("8F45ABF1-F9AE-4B95-A933-F0F66E5056EA")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IUpdateSearcher {

        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ISearchResult Search([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string criteria);
    }
}
