// Members of the DataDisclosureInfosToMaker data contract (Get/SetDataDisclosuresTo{Machine,Tool}Maker), written from
// their use in the data disclosure plug-in (part 003): one item per maker, ticked when the company shares its data
// with that maker.
using System.Collections.Generic;

namespace GalleVio
{
    public partial class DataDisclosureInfosToMaker
    {
        public List<DataDisclosureInfoToMaker> Items { get; set; } = new List<DataDisclosureInfoToMaker>();
    }

    public class DataDisclosureInfoToMaker
    {
        public bool IsDisclosure { get; set; }
        public MakerNameText MakerName { get; set; } = new MakerNameText();
        /// <summary>The maker has an account on the server, so it can see what is shared</summary>
        public bool MakerAccountExists { get; set; }
    }

    /// <summary>A maker's name in Japanese and English; Current is the one of the display language</summary>
    public class MakerNameText
    {
        public string Jp { get; set; } = "";
        public string En { get; set; } = "";
        public string Current => Ralvero.Common.ResString.Language == "JP" || En == "" ? Jp : En;
        /// <summary>The maker's names (Japanese, English)</summary>
        public System.Collections.Generic.List<string> ToList() => new System.Collections.Generic.List<string> { Jp, En };
    }
}
