using System;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Welder3D
{
    /// <summary>
    /// Config for Welder3D
    /// </summary>
    /// <seealso cref="Ralvero.Common.Data.ConfigBase" />
    public class Welder3DConfig : ConfigBase
    {
        /// <summary>
        /// Gets the flow.
        /// </summary>
        /// <value>
        /// The flow.
        /// </value>
        IniFlow<Welder3DConfig> Flow { get; }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is debug.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is debug; otherwise, <c>false</c>.
        /// </value>
        public bool IsDebug { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [comm enable].
        /// </summary>
        /// <value>
        /// <c>true</c> if [comm enable]; otherwise, <c>false</c>.
        /// </value>
        public bool CommEnable { get; set; }

        /// <summary>
        /// Gets or sets the animation speed per.
        /// </summary>
        /// <value>
        /// The animation speed per.
        /// </value>
        public int AnimeSpeedPer { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="Welder3DConfig"/> class.
        /// </summary>
        public Welder3DConfig() : base()
        {
            // The section name must match the ini header exactly; renaming it makes existing files
            // stop supplying values.
            Flow = new IniFlow<Welder3DConfig>(this);
            Flow.AddSection("Welder3DConfig");
            // Only CommEnable and AnimeSpeedPer are read from and written to the ini; IsDebug is
            // never persisted, so it keeps whatever value it is given at runtime.
            Flow.Add(x => x.CommEnable, def: false);
            Flow.Add(x => x.AnimeSpeedPer);
            // Clear runs after all items are registered with Flow, so that the ini defaults
            // registered above are in place before it is called.
            Clear();
        }
        /// <summary>
        /// Gets the animation speed per range.
        /// </summary>
        /// <value>
        /// The animation speed per range.
        /// </value>
        public Range<int> AnimeSpeedPerRange
        {
            // A new Range is built on every get; the bounds are 1 and 10000 with a step of 1.
            get { return Range.New(1, 10000, 1); }
        }

        /// <summary>
        /// Gets the default ini file path.
        /// </summary>
        /// <value>
        /// The default ini file path.
        /// </value>
        protected override string DefaultFilePath
        {
            // An empty path means this class names no default ini file of its own.
            get { return ""; }
        }
        /// <summary>
        /// Validates the item of this instance.
        /// </summary>
        public override void Validate()
        {
            // Pulls AnimeSpeedPer into the 1 to 10000 range before use, so a missing or
            // hand-edited ini value cannot leave a zero or negative speed.
            AnimeSpeedPer = AnimeSpeedPerRange.ValidateValue(AnimeSpeedPer);
        }
        /// <summary>
        /// Read the Ini file to accept the setting information.
        /// </summary>
        /// <param name="ini">The ini.</param>
        /// <returns>The processing result of success or failure</returns>
        protected override bool ReadInner(IniBase ini)
        {
            bool result = Flow.Read(ini);
            return result;
         }

        /// <summary>
        /// Writes the Ini file for the setting information.
        /// </summary>
        /// <param name="ini">The ini.</param>
        /// <param name="all">if set to <c>true</c> [all].</param>
        /// <returns>The processing result of success or failure</returns>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
