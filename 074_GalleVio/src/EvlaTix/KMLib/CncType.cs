namespace EvlaTix.KMLib
{
    // (here, beside the machine information the server sends, which carries it)
    /// <summary>FANUC CNC series</summary>
    public enum CncType
    {
        S0,
        S15,
        S16,
        S18,
        S21,
        S30,
        S31,
        S32,
        S35,
        PD,
        PH,
        PM,
    }
}
