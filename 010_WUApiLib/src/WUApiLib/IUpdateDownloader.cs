namespace WUApiLib {
    using System.Runtime.InteropServices;


    /// <summary>
    /// Embedded COM view of the downloader; Download acts on the updates set in Updates.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("68F1C6F9-7ECC-4666-A464-247FE12496C3")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IUpdateDownloader {

        UpdateCollection Updates {
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            set;
        }

        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        IDownloadResult Download();
    }

    /// <summary>
    /// Embedded COM view of a download result; WindowsUpdater reads only the result code.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("DAA4FDD0-4727-4DBE-A1E7-745DCA317144")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IDownloadResult {

        OperationResultCode ResultCode { get; }
    }
}
