/*
 * Lists sensing tool settings in a grid, shows the selected one's details, and switches to an edit
 * view hosted in pnlEdit. MenuSeq supplies the settings and machine list, and EditSeq runs the
 * create, edit, copy, delete and cancel lifecycle. The Editor component moves the machine
 * selection between Config.McIds and mcSelectCtrl, and its AfterUpdate handler calls Draw(true) to
 * rebuild the grid. Loading waits until the form is shown. Draw picks the menu or edit panels from
 * EditSeq.IsEditing.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using Action = Ralvero.Common.Action;
using ProgressBarStyle = System.Windows.Forms.ProgressBarStyle;

namespace EvlaTix.SensingToolPlugin
{
    internal partial class MainForm : EvlaTix.KMLib.Forms.MdiChildFormBase,INameAndValuesGetMethod
    {
        /// <summary>
        /// Set only in dgv_SelectionChanged, and null when no row is selected. Draw, the button
        /// handlers and GetNameAndValues all read it.
        /// </summary>
        SensingToolSetting SelectedItem;




        /// <summary>
        /// Replaces the designer's placeholder texts with localized strings, looked up by this
        /// form's name and an index.
        /// </summary>
        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(MainForm), no);
        }


        /// <summary>
        /// Holds the setting list and machine infos for the grid. Its Changed event pushes a
        /// refresh through the editor.
        /// </summary>
        private MenuSeq MenuSeq { get; } = new MenuSeq();

        private EditSeq EditSeq { get; } = new EditSeq();


        /// <summary>
        /// コンストラクタ
        /// </summary>
        public MainForm()
        {
            InitializeComponent();
            // In the designer, stop after the layout is built, so Gui, resources and the sequences
            // are not touched.
            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            btnDelete.Text = ResStr(2);
            btnCopy.Text = ResStr(3);
            btnEdit.Text = ResStr(4);
            btnCreate.Text = ResStr(5);
            label5.Text = ResStr(6);
            label8.Text = ResStr(7);
            label10.Text = ResStr(8);
            label12.Text = ResStr(9);
            caption1.Text = ResStr(10);
            mcSelectCtrl.Text = ResStr(11);
            btnCancel.Text = ResStr(12);
            clmMcName.HeaderText = ResStr(13);
            clmSettingName.HeaderText = ResStr(14);
            clmUpdateTime.HeaderText = ResStr(15);
            clmWorkPartsNo.HeaderText = ResStr(16);
            clmProcessName.HeaderText = ResStr(17);
            clmMainPrgNo.HeaderText = ResStr(18);
            clmToolNo.HeaderText = ResStr(19);
            clmIsEnabled.HeaderText = ResStr(20);
            lbl1.Text = ResStr(21);
            label4.Text = ResStr(22);
            label2.Text = ResStr(23);
            label1.Text = ResStr(24);
            caption2.Text = ResStr(25);
            caption3.Text = ResStr(26);

            //この開き方での条件入力エリア
            this.ConfigTitle = ResStr(27);
            this.Text = ResStr(28);

            // Gives the edit sequence its form reference before any of its events are wired below.
            EditSeq.Form = this;

            mcSelectCtrl.GetMcInfosFunc = () =>
            {
                return this.MenuSeq.GetMachineInfos();
            };


            // Runs when machines are picked in the selector.
            mcSelectCtrl.McsSelectedFunc = UpdateConfigList;

            // Every panel starts hidden. The first Draw after initialization in MainForm_Shown
            // decides which pair becomes visible.
            pnlProcessInfo.Visible = false;

            leftMenu.Visible = false;

            pnlEdit.Visible = false;
            pnlMenu.Visible = false;
            topEdit.Visible = false;
            topMenu.Visible = false;



            MenuSeq.Changed += (_, __) =>
            {
                editor.Update(false);
            };

            EditSeq.Changed += EditSeqOnChanged;

            EditSeq.EditStart += (_, __) => EditStart();


            // Swaps the designer arrow image for a brightness-inverted copy and matches the text
            // color to Gui.TextColor.
            btnCancel.Image = Properties.Resources.ArrowLeft.InvertBrightness();
            btnCancel.BackColor = Color.Transparent;
            btnCancel.ForeColor = Gui.TextColor;

            markDown.ForeColor = Gui.TextColor;
        }


        public override string MenuId
        {
            get 
            {
                return ViewerPlugin.MenuId;
            }
        }


        private void MainForm_Load(object sender, EventArgs e)
        {

        }

        Config Config
        {
            get
            {
                return ViewerPlugin.Config;
            }
        }


        /// <summary>
        /// When the change was not a cancel, clears the grid selection and reloads MenuSeq so the
        /// saved result shows. It clears again after the editor update. On a cancel, only the
        /// editor update runs, so the previous selection is kept.
        /// </summary>
        private void EditSeqOnChanged(object sender, ChangedResultArgs changedResultArgs)
        {
            if (changedResultArgs.IsCancel.Not())
            {
                dgv.ClearSelection();
                MenuSeq.Refresh();
            }

            editor.Update(false);

            if (changedResultArgs.IsCancel.Not())
            {
                dgv.ClearSelection();
            }
        }

        /// <summary>
        /// Stores the chosen machine ids in Config and reloads the list. Skin.ExceptionMsg wraps
        /// the work, and the method returns true whether or not it succeeded.
        /// </summary>
        private bool UpdateConfigList(List<MachineInfo> list)
        {
            Skin.ExceptionMsg(() =>
            {
                Config.McIds = list.ToList(x => x.McId);

                this.dgv.ClearSelection();
                this.MenuSeq.Refresh();
            });
            return true;
        }


        private void MainForm_Shown(object sender, EventArgs e)
        {
            // Waits 100 ms on a background task, then marshals back to the UI thread with
            // BeginInvoke, so loading starts after the form is on screen.
            AsyncWork.StartNow(() =>
            {
                100.MSec().Sleep();

                BeginInvoke(new Action(() =>
                {
                    Skin.Progress(ResStr(1), () =>
                    {

                        // The form stays disabled during Init and is re-enabled in finally even if
                        // Init throws. MenuSeq is initialized before EditSeq, then the editor
                        // update fills the grid.
                        Enabled = false;
                        try
                        {
                            MenuSeq.Init();
                            EditSeq.Init();

                            editor.Update(false);

                            dgv.ClearSelection();
                        }
                        finally
                        {
                            Enabled = true;
                        }
                    });
                }));

            });

        }


        void EditStart()
        {
            // Builds a fresh edit control for the current EditSeq session and disposes the
            // previous one. The old controls are copied to a list first, so disposing them does
            // not alter the collection being read.
            var c = new EditCtrl(EditSeq);
            var oldCtrls = pnlEdit.Controls.Cast<Control>().ToList();
            pnlEdit.Controls.Clear();
            oldCtrls.ForEach(x => x.Dispose());
            pnlEdit.Controls.Add(c);
            c.Dock = DockStyle.Fill;

            c.Navigate();


            // Redraws with false, which only switches visibility to edit mode and leaves the grid
            // alone.
            Draw(false);
        }

        /// <summary>
        /// Each panel and toolbar is visible in exactly one mode. Edit, copy and delete are enabled
        /// only with a selection. The markdown detail is rebuilt on every call, even when
        /// SelectedItem is null. drawDgv is true only from editor_AfterUpdate.
        /// </summary>
        public void Draw(bool drawDgv)
        {
            var isEditing = EditSeq.IsEditing;
            var isNotEditing = isEditing.Not();
            leftMenu.Visible = isNotEditing;

            ConfigTitleVisible = isNotEditing;

            pnlEdit.Visible = isEditing;
            pnlMenu.Visible = isNotEditing;
            topEdit.Visible = isEditing;
            topMenu.Visible = isNotEditing;

            var hasSelectedItem = SelectedItem != null;

            btnEdit.Enabled = hasSelectedItem;
            btnCopy.Enabled = hasSelectedItem;
            btnDelete.Enabled = hasSelectedItem;

            pnlDetProcess.Visible = hasSelectedItem;
            markDown.Text = MenuSeq.CreateDetailString(SelectedItem);

            if (hasSelectedItem)
            {
                lblDetMainPrgram.Text = SelectedItem.MainPrgNo;
                lblDetProcessName.Text = SelectedItem.ProcessName;
                lblDetPartsNum.Text = SelectedItem.WorkPartsNo;
                lblDetToolNo.Text = SelectedItem.ToolNoStr;
            }


            var cp = EditSeq?.CurrentCutResult;
            // The process info panel is shown only while editing and only when EditSeq has a
            // current cut result.
            pnlProcessInfo.Visible = cp != null && isEditing;
            if (cp != null && isEditing)
            {
                lblMcInfo.Text = cp.Mc.McStr("\n");

                McPrgInfo mcPrgInfo = EditSeq.CurrentCutResult.MainPgInfo;
                lblPartsNum.Text = mcPrgInfo.PartCode;
                lblProcessName.Text = mcPrgInfo.ProcessName;
                lblMainPgName.Text = this.EditSeq.CurrentCutResult.MainPrgName;

                lblStartDate.Text  = cp.BeginDate.ToYYYYMMDD_HHMMSS();
                lblEndDate.Text = cp.EndDate.ToYYYYMMDD_HHMMSS();

            }



            if (drawDgv)
            {
                DrawDataGridView();
            }


        }



        /// <summary>
        /// Rebuilds the rows from MenuSeq.Settings. The enabled column shows a circle mark for true
        /// and stays blank for false.
        /// </summary>
        private void DrawDataGridView()
        {
            dgv.RefreshRows(MenuSeq.Settings, (row, item) =>
            {
                row.Cell(clmMcName).Value = item.EquipmentName;
                row.Cell(clmSettingName).Value = item.SettingName;
                row.Cell(clmUpdateTime).Value = item.UpdateTime.ToYYMMDD_HHMM();
                row.Cell(clmWorkPartsNo).Value = item.WorkPartsNo;
                row.Cell(clmProcessName).Value = item.ProcessName;
                row.Cell(clmMainPrgNo).Value = item.MainPrgNo;
                row.Cell(clmToolNo).Value = item.ToolNoStr;
                row.Cell(clmIsEnabled).Value = item.IsEnabled ? true.ToCircleOrCross() : "";
            });

        }




        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // MultiSelect is off, so this takes the single selected row's tag. It gives null when
            // there is no row or the tag is not a SensingToolSetting.
            SelectedItem = dgv.SelectedRows.ToList().ValueOrDefault(0)?.TagOrDefault<SensingToolSetting>();
            Draw(false);
        }


        private void dgv_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // Negative indices mean a header was clicked, so it is ignored.
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            EditSeq.Edit(SelectedItem);
        }

        private void dgv_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            // Only a right-click on a cell opens the context menu, which reuses the edit, copy and
            // delete buttons.
            if (e.Button != MouseButtons.Right) return;
            ShowMenu();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void ShowMenu()
        {
            var form = new KmContextMenu(new List<KmButton> { btnEdit, btnCopy, btnDelete }, true);
            form.SetMenuWidth(300);
            form.ShowDropDown();
        }

        private void MainForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            // If EditSeq.Cancel returns false, the close is aborted and the form stays open in its
            // current state.
            if (EditSeq.Cancel().Not())
            {
                e.Cancel = true;
            }
        }

        private void MainForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Runs only after closing was allowed, so both sequences are shut down once the form
            // is gone.
            MenuSeq.Term();
            EditSeq.Term();
        }

        private void ctl_CtlChange(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Loads the machine selector from the ids stored in Config.
            mcSelectCtrl.McInfos = MenuSeq.GetMachineInfos(Config.McIds);
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Writes the selector's machines back to Config as ids, the reverse of
            // editor_ConfigToCtl.
            Config.McIds = mcSelectCtrl.McInfos.Select(x => x.McId).ToList();
        }

        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            Draw(true);
        }


        private void btnCreate_Click(object sender, EventArgs e)
        {
            EditSeq.Create();
        }

        private void btnEdit_Click(object sender, EventArgs e)
        {
            EditSeq.Edit(SelectedItem);
        }

        private void btnCopy_Click(object sender, EventArgs e)
        {
            EditSeq.EditWithCopy(SelectedItem);
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            EditSeq.Delete(SelectedItem);
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            EditSeq.Cancel();
        }



        public List<MachineInfo> GetMachineInfos()
        {
            return MenuSeq.GetMachineInfos();
        }

        /// <summary>
        /// Joins the selected setting's name and value pairs with those of its Detail. Any missing
        /// part adds nothing, so with no selection the list is empty.
        /// </summary>
        public KeyValueList<string, string> GetNameAndValues()
        {
            var rtn = new KeyValueList<string, string>();

            rtn.AddRange(SelectedItem?.GetNameAndValues() ?? new KeyValueList<string, string>());
            rtn.AddRange(SelectedItem?.Detail?.GetNameAndValues() ?? new KeyValueList<string, string>());

            return rtn;
        }
    }
}
