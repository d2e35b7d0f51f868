using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
    /// <summary>The finished learning of an image anomaly AI config: the server's result, shown in ResultForm</summary>
    internal class ResultSeq
    {
        public ImageAiAlarmConfig Config { get; private set; }
        public MachineInfo McInfo { get; private set; }
        public ImageAiAlarmResult Result { get; private set; }

        public void ShowForm(ImageAiAlarmConfig config, MachineInfo mcInfo)
        {
            Config = config;
            McInfo = mcInfo;
            Result = Program.Viewer.Service.GetImageAiAlarmResult(config.Id) ?? new ImageAiAlarmResult { ConfigId = config.Id };
            Program.Viewer.AddChildForm(new ResultForm(this));
        }
    }
}
