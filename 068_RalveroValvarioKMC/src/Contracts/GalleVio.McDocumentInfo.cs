// Members of the McDocumentInfo data contract (GetMcDocumentInfos), written from their use in the machine manuals
// plug-in (part 042): a document of a machine, its kind and title, and who added it when.
using System;
using GalleVio.McDocuments;

namespace GalleVio
{
    public partial class McDocumentInfo
    {
        public string Id { get; set; } = "";
        public McDocumentType Type { get; set; }
        public string Title { get; set; } = "";
        /// <summary>The login id of the user who added it (only they may delete it)</summary>
        public string CreaterId { get; set; } = "";
        public string CreaterName { get; set; } = "";
        public DateTime CreateDate { get; set; }
    }
}
