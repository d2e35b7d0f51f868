namespace EvlaTix.KMLib
{
    // The NC controller of a machine, as the chip fragmentation programs (EvlaTix.KMVL) check it
    public partial class MachineInfo
    {
        public MachineInfo()
        {
        }

        /// <summary>A copy of src (its settings as ConfigBase copies them, and its NC)</summary>
        public MachineInfo(MachineInfo src)
        {
            if (src != null)
            {
                CopyFrom(src);
                CncTypeForFanuc = src.CncTypeForFanuc;
                MitsubishiProductType = src.MitsubishiProductType;
            }
        }

        /// <summary>The product of the machine's Mitsubishi NC (Mitsubishi machines only)</summary>
        public MitsubishiCncLib.ProductType MitsubishiProductType { get; set; }
    }

    /// <summary>Mitsubishi NC controllers</summary>
    public static class MitsubishiCncLib
    {
        public enum ProductType
        {
            Unknown,
            MCXZ0,
            MCXZ0B,
        }
    }
}
