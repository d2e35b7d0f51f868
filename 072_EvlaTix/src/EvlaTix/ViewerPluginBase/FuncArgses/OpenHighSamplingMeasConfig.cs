using System;
using GalleVio;

namespace EvlaTix.ViewerPluginBase.FuncArgses
{
    /// <summary>The process whose high-speed sampling measurement the viewer asks a plug-in to set up</summary>
    public class OpenHighSamplingMeasConfig
    {
        public string McId { get; set; } = "";
        public PipeProcessInfoKey ProcessKey { get; set; }
        public DateTime ProcessBeginDate { get; set; }
    }
}
