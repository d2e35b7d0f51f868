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

        /// <summary>The FANUC series of the machine's NC (FANUC machines only)</summary>
        public CncType CncTypeForFanuc { get; set; }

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

    public static class CncTypeMixIn
    {
        extension(CncType type)
        {
            /// <summary>The 30i series (30i, 31i, 32i, 35i)</summary>
            public bool Is3x => type == CncType.S30 || type == CncType.S31 || type == CncType.S32 || type == CncType.S35;

            public bool Is0i => type == CncType.S0;
        }
    }
}
