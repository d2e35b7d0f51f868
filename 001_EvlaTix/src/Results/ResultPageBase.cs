using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>Base of the result viewer's pages: the sequence whose learning result they show</summary>
    internal class ResultPageBase : PageBase
    {
        /// <summary>Set by ResultForm before the page is shown</summary>
        public ResultSeq Seq { get; set; }

        public LearningResult Result => Seq.Result;

        public LearningConfig Config => Seq.Result.Config;
    }
}
