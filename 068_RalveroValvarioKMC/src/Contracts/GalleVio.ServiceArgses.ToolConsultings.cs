// The tool consulting operations' arguments and results (090), written from their use in the plug-in.
using System;
using System.Collections.Generic;

namespace GalleVio.ServiceArgses
{
    public partial class UpdateToolConsultingInfoArgs
    {
        public bool ForStarted { get; set; }
        public bool ForCompleted { get; set; }
        public bool ForProposal { get; set; }
        public bool ForTrial { get; set; }
        public bool ForNextProposal { get; set; }
        public bool ForChangeCurrent { get; set; }
        /// <summary>The item the proposal, trial or change is of</summary>
        public int ItemIndex { get; set; } = -1;
    }
    public partial class UpdateToolConsultingInfoResult
    {
        /// <summary>The consulting as the server stored it</summary>
        public EvlaTix.KMLib.ToolConsultings.ToolConsultingInfo Info { get; set; }
        /// <summary>False where another user updated the consulting first: Info is then the server's</summary>
        public bool IsSuccesss { get; set; }
    }
    public partial class GetToolConsultingMakersResult
    {
        public List<GetToolConsultingMakersResultItem> Items { get; set; } = new List<GetToolConsultingMakersResultItem>();
    }
    public class GetToolConsultingMakersResultItem
    {
        public string LoginId { get; set; } = "";
        public string Name { get; set; } = "";
    }
    public partial class AddToolConsultingFileArgs
    {
        public string McId { get; set; }
        public Guid FileId { get; set; }
        public byte[] Bytes { get; set; }
    }
    public partial class RemoveToolConsultingFileArgs
    {
        public string McId { get; set; }
        public string FileId { get; set; }
    }
}
