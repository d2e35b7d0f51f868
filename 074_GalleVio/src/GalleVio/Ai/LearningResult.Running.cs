using System;

namespace GalleVio.Ai
{
    /// <summary>The result viewer's view of a learning: whether it was found, and how far a running one is</summary>
    public partial class LearningResult
    {
        /// <summary>A result the server found (its record has an id)</summary>
        public bool Valid => string.IsNullOrWhiteSpace(Info?.Id) == false;

        /// <summary>Progress of the learning while it runs</summary>
        public LearningRunningState RunningState { get; set; } = new LearningRunningState();
    }

    /// <summary>Progress of a running learning: epochs done of all, time taken and the time still expected</summary>
    public class LearningRunningState
    {
        /// <summary>The server has reported the progress</summary>
        public bool Valid => AllEpochCount > 0;
        public int ActiveEpoch { get; set; }
        public int AllEpochCount { get; set; }
        public TimeSpan ElapsedTime { get; set; }
        public TimeSpan ExpectedRemainingTime { get; set; }
    }
}
