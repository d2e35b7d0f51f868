using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AbnormalDetectionAiPlugin.Results;
using EvlaTix.AbnormalDetectionAiPlugin.Results.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// The AI result viewer's sequence: the learning result picked (or handed in by a key), read from the server,
    /// shown in ResultForm on the page of its state.
    /// </summary>
    internal partial class ResultSeq
    {
        public ResultForm Form { get; private set; }

        /// <summary>The learning result shown (empty until one is picked)</summary>
        public LearningResult Result { get; private set; } = new LearningResult();

        /// <summary>The model of a finished result (whether its conversion for the machine failed)</summary>
        public LearningModelInfo ModelInfo { get; private set; } = new LearningModelInfo();

        /// <summary>The machine of the result (null when the user does not see it)</summary>
        public MachineInfo Mc => Program.Viewer.MachineInfos.FirstOrDefault(x => x.McId == Result.Info.Mc?.McId);

        /// <summary>Opens the viewer on its empty page; «Select» picks a result</summary>
        public void Show()
        {
            Form ??= new ResultForm(this);
            Program.Viewer.AddChildForm(Form);
            Form.Draw();
        }

        /// <summary>Opens the viewer on the result of the key</summary>
        public void Show(LearningResultKey key)
        {
            Show();
            Skin.ExceptionMsg(() => Read(key));
        }

        /// <summary>Lists the server's learning results; the one picked is read and shown</summary>
        public void Select()
        {
            var infos = Skin.Progress(ResStr(1), () => Program.Viewer.Service.GetAiLearningResultInfos());
            if (infos.Count == 0) { Program.ThrowException(ResStr(2)); }
            var frm = new KmSelectForm<LearningResultInfo> { Text = ResStr(3) };
            frm.SetItems(infos.Select(x => new KmSelectFormItem<LearningResultInfo>(
                $"{x.Name} {x.No} [{x.Mc?.Name}] {x.StatusText}", x)));
            frm.SelectedValue = infos.FirstOrDefault(x => x.Id == Result.Info.Id) ?? infos[0];
            if (frm.ShowDialogAndDispose(Form) != System.Windows.Forms.DialogResult.OK) { return; }
            Read(new LearningResultKey(frm.SelectedValue.Name, frm.SelectedValue.No, frm.SelectedValue.Id));
        }

        /// <summary>Reads the result of the key from the server and shows the page of its state</summary>
        public void Read(LearningResultKey key)
        {
            var result = Skin.Progress(ResStr(1), () => Program.Viewer.Service.GetAiLearningResult(key));
            // A result the server does not hold leaves the one shown as it is
            if (result.Valid.Not()) { Program.ThrowException(ResStr(4)); }
            Result = result;
            ReadModelInfo();
            Form?.Draw();
        }

        void ReadModelInfo() =>
            ModelInfo = Result.Info.IsBusy || Result.Info.IsFailed ? new LearningModelInfo() : Program.Viewer.Service.GetAiLearningModelInfo(Key);

        LearningResultKey Key => new LearningResultKey(Result.Info.Name, Result.Info.No, Result.Info.Id);

        /// <summary>Reads the result shown again from the server: its threshold and inference setting as stored</summary>
        public void ResetResult()
        {
            var result = Program.Viewer.Service.GetAiLearningResult(Key);
            if (result.Valid.Not()) { Program.ThrowException(ResStr(4)); }
            Result = result;
            ReadModelInfo();
        }

        /// <summary>Stores the threshold and the inference setting of the result shown on the server</summary>
        public void UploadResult() => Program.Viewer.Service.UpdateAiLearningResult(Result);

        /// <summary>The share file of the result shown (its key and machine)</summary>
        public ResultShareConfig ShareConfig() => new ResultShareConfig
        {
            Key = new LearningResultKey(Result.Info.Name, Result.Info.No, Result.Info.Id),
            McIds = { Result.Info.Mc.McId },
        };

        /// <summary>Cancels the running learning shown, then reads its state again</summary>
        public void CancelLearning()
        {
            Skin.ExceptionMsg(() =>
            {
                var key = new LearningResultKey(Result.Info.Name, Result.Info.No, Result.Info.Id);
                Program.Viewer.Service.CancelAiLearning(key);
                Read(key);
            });
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ResultSeq), no);
    }
}
