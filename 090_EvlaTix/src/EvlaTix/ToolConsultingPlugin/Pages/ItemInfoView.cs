/*
 * Stacks three sub-views for one consulting item (current, proposal, trial) and gives each the
 * same sequence and item. It redraws all three together and writes the visible ones to an Excel
 * sheet, top to bottom. Init must run first, because Draw returns while Seq is null. Whether the
 * proposal and trial sections are shown is decided only after the Load event sets Loaded.
 */
using System;
using System.Windows.Forms;
using OfficeOpenXml;
using Ralvero.Common.Data;
using EvlaTix.KMLib.ToolConsultings;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    internal partial class ItemInfoView : UserControl
    {
        private ConsultingSeq Seq { get; set; }
        private ToolConsultingItemInfo Item { get; set; }

        /// <summary>
        /// Set by the Load handler. Until then, Draw keeps the designer's visibility and
        /// ScrollToEnd does nothing.
        /// </summary>
        private bool Loaded { get; set; }

        private int TabNo { get; set; }
        public string TabName
        {
            // Throws if Init has not run, because Item is null until then.
            get { return ResStr(1).FormatStr(TabNo, Item.Current.Tool.No); }
        }
        

        public ItemInfoView()
        {
            InitializeComponent();
        }

        public void Init(ConsultingSeq seq, ToolConsultingItemInfo item, int tabNo)
        {
            Seq = seq;
            Item = item;
            TabNo = tabNo;

            curretInfoView.Init(seq, item, null);
            proposalInfoView.Init(seq, item, null);
            trialInfoView.Init(seq, item, null);
            
            Draw();
        }
        public void Draw()
        {
            if (Seq == null) return;

            // 現状
            {
                curretInfoView.Draw();
            }
            proposalInfoView.Draw();
            trialInfoView.Draw();

            if (Loaded)
            {
                // 提案
                {
                    // For a maker sequence, the proposal shows once the sequence has started;
                    // otherwise only once the proposal is completed. Each arrow panel follows the
                    // section below it.
                    var disp = Seq.IsMaker ? Seq.Info.Started : Item.Proposal.Completed;
                    proposalInfoView.Visible = disp;
                    pnlArrow1.Visible = disp;
                }

                // 使用試行
                {
                    var disp = Item.Proposal.Completed;
                    trialInfoView.Visible = disp;
                    pnlArrow2.Visible = disp;
                }
            }
        }

        public int ContentWidth 
        {
            get
            {
                return pnlInner.Width;
            }
        }

        private void ItemInfoView_Load(object sender, EventArgs e)
        {
            Loaded = true;

            Draw();
        }

        public void WriteExcel(ExcelWorksheet sheet, ref int offsetRow)
        {
            // Column cursor shared by reference across the sections. One blank row is added after
            // the current and proposal sections when they are written.
            int itemOffsetCol = 0;
            
            if (curretInfoView.Visible)
            {
                curretInfoView.WriteExcel(sheet, ref offsetRow, ref itemOffsetCol);
                offsetRow += 1;
            }
            if (proposalInfoView.Visible)
            {
                proposalInfoView.WriteExcel(sheet, ref offsetRow, ref itemOffsetCol);
                offsetRow += 1;
            }
            if (trialInfoView.Visible)
            {
                trialInfoView.WriteExcel(sheet, ref offsetRow, ref itemOffsetCol);
            }
        }
        public void ScrollToEnd()
        {
            if(!Loaded) return;

            // Queued with BeginInvoke so it runs later on the control's thread, scrolling until
            // the bottom target panel is in view.
            this.BeginInvoke( new Action(() => 
            {
                pnlScroll.ScrollControlIntoView(pnlScrollTarget);
            }));
        }
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("ItemInfoView", no);
        }
    }
}
