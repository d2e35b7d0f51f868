namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>
    /// The high sampling CSV source's setting and columns: the sensing tool setting picked, the columns of the CSV recordings
    /// of the process ends chosen
    /// </summary>
    internal class HighSamplingCsvPage : HighSamplingPage
    {
        protected override string SettingName => Config.SensingToolSetting.SettingName;

        protected override void SelectSetting()
        {
            Seq.SelectSensingToolSetting(this);
            Seq.RefreshHighSamplingCsvColNames();
        }
    }
}
