namespace EvlaTix.WorkerLinkagePlugin
{
    /// <summary>
    /// What a machine and its worker do in a span of a man-machine cycle: the machine processing or
    /// stopped, and where the worker is (in the machine's area at in-work, out-of-work or other
    /// work, at another machine in multi-machine work, or unknown); or the machine or PC off
    /// </summary>
    public enum ManMachineType
    {
        Process_Unknown,
        Process_InsideWork,
        Process_OutsideWork,
        Stop_InsideWork,
        Stop_OutsideWork,
        Stop_MultiWork,
        Stop_Unknown,
        Process_Other,
        Stop_Other,
        McOrPcOff,
    }
}
