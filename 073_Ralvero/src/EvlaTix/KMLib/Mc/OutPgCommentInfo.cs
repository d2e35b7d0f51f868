using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMLib.Mc
{
    /// <summary>The program information comments (part, process...) written into one output program after its start row</summary>
    public class OutPgCommentInfo
    {
        /// <summary>The program that takes the comments</summary>
        public string OutPgName { get; set; } = "";

        /// <summary>The comments, each "(...)"</summary>
        public List<string> Comments { get; set; } = new List<string>();

        public List<string> GetPrgInfoCommentList() => Comments.ToList();

        /// <summary>The program with the comments after its start row (the first row for a program without one)</summary>
        public List<string> EditPrg(List<string> prg)
        {
            var ret = prg.ToList();
            var start = ret.FindIndex(x => x.TrimStart().StartsWith("O") || x.TrimStart().StartsWith("<"));
            ret.InsertRange(start + 1, Comments);
            return ret;
        }
    }
}
