using System.Windows.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    /// <summary>MainForm's editor area: shows the pages of the edit that the sequence starts, from its first page on</summary>
    internal class EditCtrlParent : UserControl
    {
        readonly NavigationFrame frame = new NavigationFrame { Dock = DockStyle.Fill, Name = "frame" };
        TransferRobotArmLinkSeq Seq { get; set; }

        public EditCtrlParent() => Controls.Add(frame);

        public void SetSeq(TransferRobotArmLinkSeq seq) => Seq = seq;

        public void EditStart(EditSeq editSeq)
        {
            var old = frame.CurrentPage;
            frame.ClearBack();
            frame.Navigate(editSeq.GetFirstPage());
            frame.ClearBack();
            old?.Dispose();
        }
    }
}
