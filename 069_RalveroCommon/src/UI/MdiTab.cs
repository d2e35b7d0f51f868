/*
 * Extends the tab-strip base with MdiTabButton tabs and adds one-pixel dark lines under the tab
 * strip and under the custom panel. Draw lets the base lay out the tabs first, then sizes the
 * strip's line.
 */
using System.ComponentModel;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class MdiTab : MdiTabBase<MdiTabButton>
    {
        private IContainer components;

        protected Panel pnlCustomBottomLine;
        private Panel pnlBottomLine;

        public MdiTab()
        {
            InitializeComponent();
        }
        
        #region Methods

        protected override void Draw()
        {
            base.Draw();

            // The line is repositioned after every base draw so it follows resizes. For example, a
            // strip 32 high and 500 wide gives a 500-by-1 line at y 31.
            pnlBottomLine.Location = new System.Drawing.Point(0, pblTabs.Height - 1);
            pnlBottomLine.Size = new System.Drawing.Size(pblTabs.Width, 1);
        }

        #endregion

        #region Component Designer generated code

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        
        private void InitializeComponent()
        {
            this.pnlCustomBottomLine = new System.Windows.Forms.Panel();
            this.pnlBottomLine = new System.Windows.Forms.Panel();
            this.pblTabs.SuspendLayout();
            this.pnlCustomOuter.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlCustom
            // 
            this.pnlCustom.Size = new System.Drawing.Size(0, 31);
            // 
            // pblTabs
            // 
            this.pblTabs.Controls.Add(this.pnlBottomLine);
            // 
            // pnlCustomOuter
            // 
            this.pnlCustomOuter.Controls.Add(this.pnlCustomBottomLine);
            this.pnlCustomOuter.Controls.SetChildIndex(this.pnlCustomBottomLine, 0);
            this.pnlCustomOuter.Controls.SetChildIndex(this.pnlCustom, 0);
            // 
            // pnlCustomBottomLine
            // 
            this.pnlCustomBottomLine.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.pnlCustomBottomLine.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlCustomBottomLine.Location = new System.Drawing.Point(0, 31);
            this.pnlCustomBottomLine.Name = "pnlCustomBottomLine";
            this.pnlCustomBottomLine.Size = new System.Drawing.Size(0, 1);
            this.pnlCustomBottomLine.TabIndex = 13;
            // 
            // pnlBottomLine
            // 
            this.pnlBottomLine.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.pnlBottomLine.Location = new System.Drawing.Point(0, 31);
            this.pnlBottomLine.Name = "pnlBottomLine";
            this.pnlBottomLine.Size = new System.Drawing.Size(860, 1);
            this.pnlBottomLine.TabIndex = 13;
            // 
            // MdiTab
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.SystemColors.ControlDark;
            this.Name = "MdiTab";
            this.pblTabs.ResumeLayout(false);
            this.pnlCustomOuter.ResumeLayout(false);
            this.pnlCustomOuter.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
