namespace CdioCs
{
    // The driver's callback procedures that Cdio hands to cdio.dll. PINTCALLBACK has the form
    // DioForContecWDM's handler takes; the others, which nothing here registers, take the same.
    unsafe delegate int PINTCALLBACK(short Id, int wParam, int lParam, void* Param);
    unsafe delegate int PTRGCALLBACK(short Id, int wParam, int lParam, void* Param);
    unsafe delegate int PDMSTOPCALLBACK(short Id, int wParam, int lParam, void* Param);
    unsafe delegate int PDMCOUNTCALLBACK(short Id, int wParam, int lParam, void* Param);
}
