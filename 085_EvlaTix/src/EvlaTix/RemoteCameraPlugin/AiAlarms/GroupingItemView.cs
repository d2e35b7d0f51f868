/*
 * Shows one photo thumbnail with its date, plus three buttons that mark the photo as OK (true), NG
 * (false) or excluded (null) in the nullable IsOk. A click sets IsOk, updates the editor and
 * raises OkChanged so the owning page can read the new value. Double-clicking the picture raises
 * ImageDoubleClick. The editor's ConfigToCtl handler colours the panel behind the button that
 * matches IsOk.
 */
using GalleVio.AzureDb;
using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.UI;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
    /// <summary>
    /// GroupingItemView.
    /// </summary>
    public partial class GroupingItemView : UserControl
    {
        /// <summary>
        /// GroupingItemView.
        /// </summary>
        public GroupingItemView()
        {
            InitializeComponent();
            Gui.Init(this);

            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            // Button captions come from the view's resource strings 1 to 3 and replace the
            // placeholder texts set in the designer.
            this.btnNone.Text = ResStr(1);
            this.btnNg.Text = ResStr(2);
            this.btnOk.Text = ResStr(3);

            this.BackColor = Gui.LightBackColor;
        }

        /// <summary>
        /// PhotoId.
        /// </summary>
        public string PhotoId { get; set; } = "";

        /// <summary>
        /// OkChanged.
        /// </summary>
        public event EventHandler OkChanged = (e, i) => { };

        /// <summary>
        /// ImageDoubleClick.
        /// </summary>
        public event EventHandler ImageDoubleClick = (e, i) => { };

        /// <summary>
        /// Image.
        /// </summary>
        public Bitmap Image { set => this.pic.Image = value; }

        /// <summary>
        /// Date.
        /// </summary>
        public DateTime Date { set => this.lblDate.Text = value.ToYYMMDD_HHMMSS(); }

        /// <summary>
        /// _IsOk.
        /// </summary>
        bool? _IsOk { get; set; }

        /// <summary>
        /// IsOk.
        /// </summary>
        public bool? IsOk
        {
            get => _IsOk;
            // Besides storing the value, the setter passes a callback that runs
            // editor.Update(false), so setting IsOk from outside (as the page's ConfigToCtl does)
            // can also refresh the button colours.
            set => Property.Set(_IsOk, value, v => _IsOk = v, () => editor.Update(false));
        }

        /// <summary>
        /// GroupingItemView_Load.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void GroupingItemView_Load(object sender, EventArgs e)
        {
            // Runs once the control is loaded so the panel colours match the initial IsOk, which
            // starts as null (excluded).
            editor.Update(false);
        }

        /// <summary>
        /// editor_ConfigToCtl.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Exactly one of the three panels is coloured for each IsOk value: true lights pnlOk,
            // false lights pnlNg and null lights pnlNone in gray, while the other two get
            // Color.Empty.
            this.pnlOk.BackColor = this.IsOk == true ? Gui.OkJudgeColor : Color.Empty;
            this.pnlNg.BackColor = this.IsOk == false ? Gui.NgJudgeColor : Color.Empty;
            this.pnlNone.BackColor = this.IsOk == null ? Color.Gray : Color.Empty;
        }

        /// <summary>
        /// btnOk_Click.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void btnOk_Click(object sender, EventArgs e)
        {
            // The three click handlers differ only in the value assigned here: true, false or
            // null.
            this.IsOk = true;
            this.editor.Update();
            // The page subscribes ctrl_Changed here and then runs its own editor update, which
            // reads IsOk from every view back into its config.
            this.OkChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// btnNg_Click.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void btnNg_Click(object sender, EventArgs e)
        {
            this.IsOk = false;
            this.editor.Update();
            this.OkChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// btnNone_Click.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void btnNone_Click(object sender, EventArgs e)
        {
            this.IsOk = null;
            this.editor.Update();
            this.OkChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// pic_DoubleClick.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void pic_DoubleClick(object sender, EventArgs e)
        {
            // No null check is needed: the empty lambda added at declaration stays subscribed, so
            // the event always has at least one handler.
            this.ImageDoubleClick.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// リソース文字列。
        /// </summary>
        /// <param name="no">.</param>
        /// <returns>.</returns>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(GroupingItemView), no);
    }
}
