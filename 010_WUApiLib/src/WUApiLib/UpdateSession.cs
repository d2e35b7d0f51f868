namespace WUApiLib {
    using System.Runtime.InteropServices;


    /// <summary>
    /// Embedded COM view of the agent's session, the one WindowsUpdater creates for each step; it
    /// makes the searcher, downloader and installer.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("816858A4-260D-4260-933A-2585F1ABC76B")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IUpdateSession {

        IUpdateSearcher CreateUpdateSearcher();

        IUpdateDownloader CreateUpdateDownloader();

        IUpdateInstaller CreateUpdateInstaller();
    }

    /// <summary>
    /// The session coclass; Mono has no COM, so <c>new UpdateSession()</c> makes the stand-in in
    /// stubs/WindowsComStandIns.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("816858A4-260D-4260-933A-2585F1ABC76B")]
    [System.Runtime.InteropServices.CoClassAttribute(typeof(WindowsComStandIns.UpdateSessionStandIn))]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface UpdateSession : IUpdateSession {
    }
}
