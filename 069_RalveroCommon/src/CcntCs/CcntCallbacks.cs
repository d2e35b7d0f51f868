namespace CcntCs
{
    // The driver's callback procedures that Ccnt hands to ccnt.dll, in the form of cdio's
    // interrupt callback (device id, two message words, the caller's parameter).
    unsafe delegate int PCOUNTUPCALLBACK(short Id, int wParam, int lParam, void* Param);
    unsafe delegate int PCOUNTERERRORCALLBACK(short Id, int wParam, int lParam, void* Param);
    unsafe delegate int PCARRYBORROWCALLBACK(short Id, int wParam, int lParam, void* Param);
    unsafe delegate int PTIMERCALLBACK(short Id, int wParam, int lParam, void* Param);
    unsafe delegate int PSAMPLINGSTOPCALLBACK(short Id, int wParam, int lParam, void* Param);
    unsafe delegate int PSAMPLINGCOUNTCALLBACK(short Id, int wParam, int lParam, void* Param);
}
