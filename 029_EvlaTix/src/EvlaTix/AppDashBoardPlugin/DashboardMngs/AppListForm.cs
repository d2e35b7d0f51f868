/*
 * Shows the dashboard apps as a flow of DashboardAppCtrl tiles, with the selected app's name and
 * description at the side, and passes each toolbar action to the shared Seq. Seq's Changed event
 * calls Draw, so the handlers here only hand the current selection to Seq. Draw first matches the
 * tiles to the ordered config list, then marks the selected tile, then enables the buttons. The
 * selection is tracked by DashboardId, so it can carry over to a config instance supplied after a
 * redraw.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs
{
    public partial class AppListForm : MdiChildFormBase
    {
        /// <summary>
        /// Current selection, or null; every toolbar handler passes it to Seq.
        /// </summary>
        private DashboardAppConfig _selectedConfig;

        private DashboardMngSeq Seq { get; }

        public AppListForm(DashboardMngSeq seq)
        {
            InitializeComponent();
            this.ChangeFont();
            KMLib.Controls.Gui.Init(this);

            // In the designer the constructor stops here, so Seq stays unset and no event or
            // resource text is wired.
            if (ViewerPluginBase.Program.IsDesignMode)
            {
                return;
            }
            Seq = seq;

            Seq.Changed += (_, _) => Draw();

            btnAdd.Text = ResStr(1);
            btnEdit.Text = ResStr(2);
            btnCopy.Text = ResStr(3);
            btnDelete.Text = ResStr(4);
            btmForward.Text = ResStr(5);
            btnBackward.Text = ResStr(6);
            pnlAppDescription.Text = ResStr(7);
            pnlAppName.Text = ResStr(8);
            btnShareFile.Text = ResStr(9);
        }

        public void Draw()
        {
            DrawAppList();
            DrawSelectedAppInfo();
            // DrawAppList has already swapped _selectedConfig for the current list's matching
            // instance, or null, before this test.
            var isSelected = _selectedConfig != null;

            btnEdit.Enabled = isSelected;
            btnCopy.Enabled = isSelected;
            btnDelete.Enabled = isSelected;
            btmForward.Enabled = isSelected && Seq.CanForwardApp(_selectedConfig);
            btnBackward.Enabled = isSelected && Seq.CanBackwardApp(_selectedConfig);
            btnShareFile.Enabled = isSelected;
        }

        private void DrawAppList()
        {
            var cfgList = Seq.Config.OrderedDashboardAppConfigs;
            // Takes the listed config whose DashboardId equals the old selection's; when none
            // matches, the selection becomes null.
            _selectedConfig = cfgList.FirstOrDefault(x => x.DashboardId == _selectedConfig?.DashboardId);

            var ctrlList = pnlAppList.Controls
                .Cast<DashboardAppCtrl>()
                .ToList();

            // Tiles are reused by position: with 5 tiles and 3 configs, tiles 0 to 2 are refreshed
            // and the loop below drops 2; with 3 tiles and 5 configs, 2 are created.
            foreach (var (cfg, id) in cfgList.AndIndex())
            {
                if (ctrlList.ContainsIndex(id))
                {
                    // 既存のコントロールを再描画
                    ctrlList[id].Refresh(cfg);
                }
                else
                {
                    // コントロールを新規作成
                    var ctrl = new DashboardAppCtrl(cfg);
                    // A click selects this tile's config and redraws; a double click goes to the
                    // edit handler.
                    ctrl.UserControlClick += (_, _) =>
                    {
                        _selectedConfig = ctrl.Config;
                        Draw();
                    };
                    ctrl.UserControlDoubleClick += (s, e) => btnEdit_Click(s, e);
                    pnlAppList.Controls.Add(ctrl);
                }
            }

            foreach (var ctrl in ctrlList.Skip(cfgList.Count))
            {
                // リストに不要なコントロールを削除
                pnlAppList.Controls.Remove(ctrl);
                // Removed tiles are disposed here, since the panel no longer holds them.
                ctrl.Dispose();
            }
        }

        private void DrawSelectedAppInfo()
        {
            foreach (var ctrl in pnlAppList.Controls.Cast<DashboardAppCtrl>())
            {
                var isSelected = ctrl.Config.DashboardId == _selectedConfig?.DashboardId;
                ctrl.SetSelect(isSelected);
            }

            lblAppName.Text = _selectedConfig?.Name ?? "";
            lblAppDescription.Text = _selectedConfig?.Description ?? "";
        }

        private void AppListForm_Load(object sender, EventArgs e)
        {
            Draw();
        }

        /// <summary>
        /// Clicking empty panel space clears the selection.
        /// </summary>
        private void pnlAppList_Click(object sender, EventArgs e)
        {
            _selectedConfig = null;
            Draw();
        }

        private void btnAdd_Click(object sender, EventArgs e)
        {
            _selectedConfig = null;
            Seq.NewApp(null);
        }

        private void btnEdit_Click(object sender, EventArgs e)
        {
            Seq.EditApp(_selectedConfig);
        }

        private void btnCopy_Click(object sender, EventArgs e)
        {
            Seq.CopyApp(_selectedConfig);
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            Seq.DeleteApp(_selectedConfig);
        }

        private void btmForward_Click(object sender, EventArgs e)
        {
            Seq.ForwardApp(_selectedConfig);
        }

        private void btnBackward_Click(object sender, EventArgs e)
        {
            Seq.BackwardApp(_selectedConfig);
        }
        
        private void btnShareFile_Click(object sender, EventArgs e)
        {
            Seq.MakeShareFile(_selectedConfig);
        }

        public void Init()
        {

        }

        /// <summary>
        /// Display texts come from the plugin's resource table, keyed by this form's name and a
        /// number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AppListForm), no);
    }
}
