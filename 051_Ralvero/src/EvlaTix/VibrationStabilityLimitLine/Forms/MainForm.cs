using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.VibrationStabilityLimitLine.Seq;

namespace EvlaTix.VibrationStabilityLimitLine.Forms
{
    /// <summary>
    /// The plug-in's window (written from MainSeq, its caller): it shows the screen of MainSeq's state, the data
    /// list, the measurement wizard (MeasSeq's pages in a NavigationFrame) or the limit line, and hands each change
    /// of state to that screen.
    /// </summary>
    internal class MainForm : MdiChildFormBase
    {
        internal MainSeq Seq { get; set; }

        DataListForm DataListForm { get; set; }
        LimitLineForm LimitLineForm { get; set; }
        readonly NavigationFrame navigationFrame = new NavigationFrame { Dock = DockStyle.Fill };
        internal MeasSeq MeasSeq { get; private set; }

        public override string MenuId => ViewerPlugin.MenuId;

        public MainForm()
        {
            Text = ViewerPlugin.ResStr.Get(nameof(ViewerPlugin), 1);
            Width = 1200;
            Height = 800;
            pnlMain.Controls.Add(navigationFrame);
            Load += (s, e) =>
            {
                DataListForm = Embed(new DataListForm(Seq));
                LimitLineForm = Embed(new LimitLineForm(Seq));
                Seq.StateChanged += Seq_StateChanged;
                Draw();
            };
            FormClosed += (s, e) =>
            {
                Seq.StateChanged -= Seq_StateChanged;
                MeasSeq?.Term();
            };
        }

        T Embed<T>(T form) where T : Form
        {
            form.TopLevel = false;
            form.FormBorderStyle = FormBorderStyle.None;
            form.Dock = DockStyle.Fill;
            pnlMain.Controls.Add(form);
            form.Show();
            return form;
        }

        void Seq_StateChanged(object sender, StateChangeEventArgs e)
        {
            switch (e.Type)
            {
                case SeqStateType.MeasDataList:
                    MeasSeq?.Term();
                    DataListForm.StateChangeAction(e);
                    break;
                case SeqStateType.LimitLine:
                    MeasSeq?.Term();
                    LimitLineForm.StateChangeAction(e);
                    break;
                case SeqStateType.Meas:
                    MeasSeq?.Term();
                    MeasSeq = new MeasSeq { MainSeq = Seq };
                    MeasSeq.Init(e);
                    navigationFrame.Navigate(MeasSeq.GetFirstPage());
                    break;
            }
        }

        /// <summary>Shows the screen of the sequence's current state</summary>
        public void Draw()
        {
            DataListForm.Visible = Seq.CurrentSeqState == SeqStateType.MeasDataList;
            LimitLineForm.Visible = Seq.CurrentSeqState == SeqStateType.LimitLine;
            navigationFrame.Visible = Seq.CurrentSeqState == SeqStateType.Meas;
            (Seq.CurrentSeqState switch
            {
                SeqStateType.MeasDataList => (Control)DataListForm,
                SeqStateType.LimitLine => LimitLineForm,
                _ => navigationFrame,
            }).BringToFront();
        }
    }
}
