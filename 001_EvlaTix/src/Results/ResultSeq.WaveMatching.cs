using System.Windows.Forms;
using Ralvero.Common.Data;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    internal partial class ResultSeq
    {
        /// <summary>
        /// Edits the wave matching of the result shown (WaveMatchingForm on the learning's own data); what OK keeps is stored
        /// with the learning on the server and read back
        /// </summary>
        public void EditWaveMatching()
        {
            using (var form = new WaveMatchingForm(this))
            {
                if (form.ShowDialog(Form) != DialogResult.OK) { return; }
                Result.Config.WaveMatching.CopyFrom(form.Config.WaveMatching);
            }
            Skin.ExceptionMsg(() =>
            {
                UploadResult();
                ResetResult();
            });
            Form?.Draw();
        }
    }
}
