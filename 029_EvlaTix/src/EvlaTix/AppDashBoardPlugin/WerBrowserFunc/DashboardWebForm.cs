/*
 * Shows a web page as a dashboard window. The browser itself comes from the WebBrowserForm base,
 * and the window is built from an AppWebBrowserSeq that supplies its title and the dashboard
 * sequence it reports. Most IDashboardApp members do nothing: update, selection and visibility
 * calls are ignored, the time-chart request always answers true, and auto-load drawing is off.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.KomMicsWebView2;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.AppDashBoardPlugin.WerBrowserFunc
{
    public class DashboardWebForm : WebBrowserForm, IDashboardApp
    {
        private IContainer components;

        /// <summary>
        /// InitializeComponent sets a fixed designer title, so the title from the sequence must be
        /// assigned after it or the designer text would remain.
        /// </summary>
        public DashboardWebForm(AppWebBrowserSeq appWebBrowserSeq) : base(appWebBrowserSeq)
        {
            this.InitializeComponent();
            this.WebAppSeq = appWebBrowserSeq;
            this.Text = this.WebAppSeq.TitleText;
        }

        /// <summary>
        /// Only forwards to the base. Sealing it means no subclass can change what the
        /// constructor's Text assignment does.
        /// </summary>
        public sealed override string Text
        {
            get => base.Text;
            set => base.Text = value;
        }

        /// <summary>
        /// WebAppSeq stays null with this constructor, so DashboardSeq works only after WebAppSeq
        /// has been assigned.
        /// </summary>
        public DashboardWebForm()
        {
            InitializeComponent();
        }

        #region  IDashboardAppの実装

        public AppWebBrowserSeq WebAppSeq { get; set; }

        public void UpdateAction(UpdateActionArgs args)
        {
        }

        public void SelectMcAction(UpdateActionArgs args)
        {
        }

        public bool OpenTimeChartAction(OpenTimeChartActionArgs args)
        {
            return true;
        }

        /// <summary>
        /// Read through WebAppSeq each time, so replacing WebAppSeq also changes the dashboard
        /// reported here.
        /// </summary>
        public AppDashboardSeq DashboardSeq
        {
            get { return WebAppSeq.AppSeq; }
        }

        public bool IsAutoLoadDrawForm => false;

        public void OnVisibleChanged(bool visible)
        {
        }

        #endregion

        public void DrawCtrls() { }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new Container();
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(800, 450);
            this.Text = "DashBoardWebForm";
        }
    }
}
