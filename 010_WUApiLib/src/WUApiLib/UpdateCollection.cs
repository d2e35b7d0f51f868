namespace WUApiLib {
    using System.Collections;
    using System.Runtime.InteropServices;


    /// <summary>
    /// Embedded COM view of an ordered list of updates; foreach walks it as IUpdate items.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("07F7438C-7709-4CA5-B518-91279288134E")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IUpdateCollection : IEnumerable {

        int Count { get; }

        /// <summary>
        /// Appends the update and returns its index.
        /// </summary>
        int Add([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] IUpdate value);
    }

    /// <summary>
    /// The collection coclass; Mono has no COM, so <c>new UpdateCollection()</c> makes the
    /// stand-in in stubs/WindowsComStandIns.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("07F7438C-7709-4CA5-B518-91279288134E")]
    [System.Runtime.InteropServices.CoClassAttribute(typeof(WindowsComStandIns.UpdateCollectionStandIn))]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface UpdateCollection : IUpdateCollection {
    }
}
