namespace EvlaTix.VtDeviceLib {
    /// <summary>
    /// Written from its caller (Vt.Init makes one per session, Vt.Init and Vt.Term end it). It would
    /// close the message boxes the native driver shows; the driver DLLs are not on these machines and
    /// Vt runs in its debug mode, where no driver box is shown, so it holds nothing to close. The
    /// vendor unlock (VtLib.Spa_Unlock) is not touched by it.
    /// </summary>
    class VtMsgBoxCloser {
        public bool Terminated { get; private set; }

        public void Term() {
            Terminated = true;
        }
    }
}
