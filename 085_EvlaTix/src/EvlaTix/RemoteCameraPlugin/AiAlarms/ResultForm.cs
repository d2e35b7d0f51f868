using System.Linq;
using Ralvero.Common.Data;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
    /// <summary>An image anomaly AI's learning result: the config, its machine and camera, the photos learned
    /// and tested, and the largest anomaly the tested photos gave</summary>
    internal class ResultForm : MdiChildFormBase
    {
        private readonly ListView list = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true };

        public ResultForm(ResultSeq seq)
        {
            Seq = seq;
            Text = ResStr(1).FormatStr(seq.Config.Name);
            list.Columns.Add(ResStr(2), 200);
            list.Columns.Add(ResStr(3), 300);
            pnlMain.Controls.Add(list);
            var result = seq.Result;
            Add(4, seq.Config.Name);
            Add(5, seq.McInfo?.Name ?? seq.Config.McId);
            Add(6, seq.Config.CameraName);
            Add(7, result.UpdateDate.ToString("yyyy/MM/dd HH:mm:ss"));
            Add(8, Count(result.LearnPhotoIdsStr).ToString());
            Add(9, Count(result.TestPhotoIdsStr).ToString());
            Add(10, result.AnomalyMax.ToString("0.###"));
        }

        public ResultSeq Seq { get; }

        public override string MenuId => ViewerPlugin.MenuId;

        private void Add(int no, string value) => list.Items.Add(new ListViewItem(new[] { ResStr(no), value }));

        private static int Count(string ids) => ids.Split(',').Count(x => x != "");

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ResultForm), no);
    }
}
