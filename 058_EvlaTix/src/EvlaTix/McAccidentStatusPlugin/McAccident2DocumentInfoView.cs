/*
 * Shows one registered document as a row: a link label with its title that opens it through Seq,
 * and a delete button that asks for confirmation, with the title in the message, before Seq.Delete
 * removes it.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Properties;
using EvlaTix.ViewerPluginBase;
using GalleVio.McAccidentStatus2;
using System;
using System.Windows.Forms;
using static EvlaTix.KMLib.Controls.Gui;

namespace EvlaTix.McAccidentStatusPlugin
{
    public partial class McAccident2DocumentInfoView : UserControl
    {
        public McAccident2DocsEditSeq Seq { get; set; }
        public McAccident2FileInfo Info { get; set; }

        public McAccident2DocumentInfoView()
        {
            InitializeComponent();
            // なぜかデザイナーで往生の取り消しをしても最小サイズが残ってしまうため。
            this.MinimumSize = new System.Drawing.Size(0, 0);
        }

        /// <summary>
        /// Seq stays null until Init runs, and the handlers use ?. so clicks before then do
        /// nothing.
        /// </summary>
        public void Init(McAccident2DocsEditSeq seq)
        {
            Seq = seq;
        }

        public void Draw()
        {
            // With no Info the label keeps its designer text.
            if (Info == null)
            {
                return;
            }

            lblTitle.Text = Info.Title;
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            MsgBox.Show(ResStr(1).FormatStr(Info.Title), Program.Name, MsgBoxButtons.OKCancel, MessageBoxIcon.Warning)
                .IfNotOkThenCancel();

            Seq?.Delete(Info);
        }

        private void lblTitle_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            Seq?.Open(Info);
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McAccident2DocumentInfoView), no);
    }
}
