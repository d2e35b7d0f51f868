using System.Threading.Tasks;
using Ralvero.Common.Data;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    internal partial class ResultSeq
    {
        /// <summary>Opens the viewer on the learning the wizard starts: the result of its key once the server took it</summary>
        public void Show(LearningSeq seq, Task<LearningResultKey> startTask, StartAiLearningArgs args)
        {
            Show();
            Skin.ExceptionMsg(() => Read(Skin.Progress(ResStr(1), () => startTask.Result)));
        }
    }
}
