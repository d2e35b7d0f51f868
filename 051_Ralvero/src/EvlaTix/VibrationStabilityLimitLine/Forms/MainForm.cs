using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.VibrationStabilityLimitLine.Seq;

namespace EvlaTix.VibrationStabilityLimitLine.Forms
{
    /// <summary>
    /// The plug-in's window (written from MainSeq, its caller): it shows the screen of MainSeq's state, the data
    /// list, the measurement wizard (MeasSeq's pages in a NavigationFrame, with Back, Cancel and Next below as each
    /// page allows) or the limit line, and hands each change of state to that screen.
    /// </summary>
    internal class MainForm : MdiChildFormBase
    {
        internal MainSeq Seq { get; set; }

        DataListForm DataListForm { get; set; }
        LimitLineForm LimitLineForm { get; set; }
        readonly NavigationFrame navigationFrame = new NavigationFrame { Dock = DockStyle.Fill };
        readonly Panel pnlMeas = new Panel { Dock = DockStyle.Fill, Name = "pnlMeas" };
        readonly Panel pnlNavi = new Panel { Dock = DockStyle.Bottom, Height = 45 };
        readonly KmButton btnBack = new KmButton { Dock = DockStyle.Left, Width = 120, Name = "btnBack" };
        readonly KmButton btnNext = new KmButton { Dock = DockStyle.Right, Width = 120, Name = "btnNext" };
        readonly KmButton btnCancel = new KmButton { Dock = DockStyle.Right, Width = 120, Name = "btnCancel" };
        KmNavigationPage CurrentPage => navigationFrame.CurrentPage as KmNavigationPage;
        internal MeasSeq MeasSeq { get; private set; }

        public override string MenuId => ViewerPlugin.MenuId;

        public MainForm()
        {
            Text = ViewerPlugin.ResStr.Get(nameof(ViewerPlugin), 1);
            Width = 1200;
            Height = 800;
            pnlNavi.Controls.AddRange(new Control[] { btnBack, btnCancel, btnNext });
            pnlMeas.Controls.Add(navigationFrame);
            pnlMeas.Controls.Add(pnlNavi);
            pnlMain.Controls.Add(pnlMeas);
            (btnBack.Text, btnCancel.Text, btnNext.Text) = (ViewerPlugin.ResStr.Get(nameof(MainForm), 1), ViewerPlugin.ResStr.Get(nameof(MainForm), 2), ViewerPlugin.ResStr.Get(nameof(MainForm), 3));
            btnBack.Click += (s, e) => CurrentPage?.GoBack();
            btnNext.Click += (s, e) => CurrentPage?.GoForward();
            btnCancel.Click += (s, e) => MeasSeq.MeasCancel();
            // Back to the measurement drops its last saved hit; back to the device setting ends the logging its Next started
            navigationFrame.Navigating += (s, e) =>
            {
                if (e.Page != navigationFrame.BackPages.FirstOrDefault()) return;
                (e.Page as MeasFuncs.MeasPage)?.NavigateFunc(true);
                (e.Page as MeasFuncs.DeviceSettingPage)?.Init();
            };
            navigationFrame.Navigated += (s, e) =>
            {
                btnBack.Visible = navigationFrame.CanGoBack && CurrentPage.CanUsePrevButton;
                btnNext.Visible = CurrentPage.CanUseNextButton;
            };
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
                    navigationFrame.ClearBack();
                    btnBack.Visible = false;
                    break;
            }
        }

        /// <summary>Shows the screen of the sequence's current state</summary>
        public void Draw()
        {
            DataListForm.Visible = Seq.CurrentSeqState == SeqStateType.MeasDataList;
            LimitLineForm.Visible = Seq.CurrentSeqState == SeqStateType.LimitLine;
            pnlMeas.Visible = Seq.CurrentSeqState == SeqStateType.Meas;
            (Seq.CurrentSeqState switch
            {
                SeqStateType.MeasDataList => (Control)DataListForm,
                SeqStateType.LimitLine => LimitLineForm,
                _ => pnlMeas,
            }).BringToFront();
        }
    }
}
