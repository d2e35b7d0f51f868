using devDept.Eyeshot.Entities;
using System.Drawing.Design;

namespace devDept.Eyeshot
{
    /// <summary>
    /// Options to use during the regeneration of the entities in the viewport(s).
    /// </summary>
    public class RegenOptions
    {
        /// <summary>
        /// Defaults to false, so regeneration runs synchronously unless this is set.
        /// </summary>
        bool async;
        /// <summary>
        /// If true the regeneration is done asynchronously from the user interface.
        /// </summary>
        public bool Async { get { return async; } set { async = value; } }


        private string progressBarText = "Regen";
        /// <summary>
        /// The text displayed inside the progress bar.
        /// </summary>
        public string ProgressBarText { get { return progressBarText; } set { progressBarText = value; } }

        bool calculateIntersectionsAndSilhouettes;
        /// <summary>
        /// If true while regenerating curves or surfaces also preprocesses their intersections and silhouettes.
        /// </summary>
        public bool PreProcessSilhouettes { get { return calculateIntersectionsAndSilhouettes; } set { calculateIntersectionsAndSilhouettes = value; } }

        /// <summary>
        /// Count and ExecutionTime are written only through the internal setters, after a
        /// regeneration has run.
        /// </summary>
        int count = 0;
        /// <summary>
        /// Read-only integer representing the number of entities regenerated.
        /// </summary>
        public int Count { get { return count; } }
        internal void SetCount(int newValue) { count = newValue; }

        long executionTime = 0;
        /// <summary>
        /// Read-only long representing the execution time in milliseconds.
        /// </summary>
        public long ExecutionTime { get { return executionTime; } }
        internal void SetExecutionTime(long newValue) { executionTime = newValue; }
    }
}
