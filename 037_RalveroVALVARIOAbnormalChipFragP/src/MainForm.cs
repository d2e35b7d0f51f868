using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.AbnormalChipFragPrgPlugin.Edit;
using EvlaTix.AbnormalChipFragPrgPlugin.Menu;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Controls;
using GalleVio.SqlServerModel;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  /// <summary>
  /// The abnormal chip-fragmentation settings of the machines chosen on the left, one row each, the selected one's
  /// detail beside them; the buttons create, edit, switch on/off and delete a setting. An edit shows the wizard
  /// (EditCtrl) in place of the list until it ends or is cancelled.
  /// </summary>
  internal class MainForm : KMLib.Forms.MdiChildFormBase
  {
    readonly CheckableMcSelectCtrl mcSelectCtrl = new CheckableMcSelectCtrl { Dock = DockStyle.Top };
    readonly KmDataGridView dgv = new KmDataGridView { Name = "dgv", Dock = DockStyle.Fill, AllowUserToAddRows = false, ReadOnly = true, MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect };
    readonly TextBox txtDetail = new TextBox { Name = "txtDetail", Dock = DockStyle.Right, Width = 360, Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Vertical };
    readonly Panel pnlList = new Panel { Dock = DockStyle.Fill };
    readonly Panel pnlEdit = new Panel { Dock = DockStyle.Fill, Visible = false };
    readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel { Dock = DockStyle.Fill };
    internal readonly KmButton btnCreate, btnEdit, btnAbnormalDetect, btnEnabled, btnDelete, btnCancel;

    internal MenuSeq MenuSeq { get; } = new MenuSeq();
    internal EditSeq EditSeq { get; } = new EditSeq();

    /// <summary>The setting on the selected row, or null</summary>
    internal AbnormalChipFragPrgInfo SelectedItem => dgv.SelectedRows.Cast<DataGridViewRow>().FirstOrDefault()?.Tag as AbnormalChipFragPrgInfo;

    /// <summary>The list's settings (MenuSeq's copy, kept in the plug-in's config when the form closes)</summary>
    Config Config => MenuSeq.Config;

    static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MainForm), no);

    public MainForm()
    {
      KmButton Button(int no, Ralvero.Common.Action click)
      {
        var b = new KmButton { Text = ResStr(no), Width = 170, Height = 36 };
        b.Click += (_, __) => Skin.ExceptionMsg(click);
        pnlButtons.Controls.Add(b);
        return b;
      }
      DataGridViewTextBoxColumn Column(int no) => new DataGridViewTextBoxColumn { HeaderText = ResStr(no), AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells };

      dgv.Columns.AddRange(Column(3), Column(4), Column(5), Column(6), Column(7), Column(8), Column(9));
      pnlList.Controls.Add(dgv);
      pnlList.Controls.Add(txtDetail);
      pnlMain.Controls.Add(pnlEdit);
      pnlMain.Controls.Add(pnlList);
      pnlTool.Controls.Add(pnlButtons);
      ToolPanelVisible = true;
      btnCreate = Button(10, () => EditSeq.Create());
      btnEdit = Button(11, () => EditSeq.Edit(SelectedItem));
      btnAbnormalDetect = Button(12, () => EditSeq.EditAbnormalDetect(SelectedItem));
      btnEnabled = Button(13, () => EditSeq.EditEnable(SelectedItem, ViewerPluginBase.Program.Viewer.GetMachineInfo(SelectedItem.McId)));
      btnDelete = Button(14, () => EditSeq.Delete(SelectedItem));
      btnCancel = Button(15, () => { EditSeq.Cancel(); });

      pnlConfig.Controls.Add(mcSelectCtrl);
      mcSelectCtrl.Text = ResStr(2);
      mcSelectCtrl.CanMultiSelect = true;
      mcSelectCtrl.GetMcInfosFunc = MenuSeq.GetMachineInfos;
      mcSelectCtrl.McsSelectedFunc = SelectMachines;
      ConfigTitle = ResStr(16);
      Text = ResStr(17);

      EditSeq.Form = this;
      EditSeq.MenuSeq = MenuSeq;
      MenuSeq.Changed += (_, __) => DrawDataGridView();
      EditSeq.Changed += (_, e) =>
      {
        pnlEdit.Controls.Clear();
        if (!e.IsCancel) MenuSeq.Refresh();
        Draw();
      };
      EditSeq.EditStart += (_, type) => EditStart(type);
      dgv.SelectionChanged += (_, __) => Draw();
      Shown += (_, __) => Skin.Progress(ResStr(1), () =>
      {
        MenuSeq.Init();
        EditSeq.Init();
        mcSelectCtrl.McInfos = MenuSeq.GetMachineInfos(Config.McIds);
        Draw();
      });
      FormClosing += (_, e) => e.Cancel = !EditSeq.Cancel(true);
      FormClosed += (_, __) =>
      {
        MenuSeq.Term();
        EditSeq.Term();
      };
    }

    public override string MenuId => ViewerPlugin.MenuId;

    /// <summary>The rows shown, one per setting</summary>
    internal IEnumerable<DataGridViewRow> Rows => dgv.Rows.Cast<DataGridViewRow>();

    /// <summary>The detail shown of the selected setting</summary>
    internal string DetailText => txtDetail.Text;

    bool SelectMachines(List<MachineInfo> list)
    {
      Skin.ExceptionMsg(() =>
      {
        Config.McIds = list.Select(x => x.McId).ToList();
        MenuSeq.Refresh();
      });
      return true;
    }

    /// <summary>The wizard, from the step the edit starts at</summary>
    void EditStart(EditType type)
    {
      var c = new EditCtrl(EditSeq) { Dock = DockStyle.Fill };
      pnlEdit.Controls.Clear();
      pnlEdit.Controls.Add(c);
      Draw();
      c.Navigate(type);
    }

    /// <summary>The list or the wizard, and the buttons a selection allows</summary>
    public void Draw()
    {
      var isEditing = EditSeq.IsEditing;
      pnlEdit.Visible = isEditing;
      pnlList.Visible = !isEditing;
      ConfigPanelVisible = !isEditing;
      var hasItem = SelectedItem != null && !isEditing;
      btnCreate.Enabled = !isEditing;
      btnEdit.Enabled = btnAbnormalDetect.Enabled = btnEnabled.Enabled = btnDelete.Enabled = hasItem;
      btnCancel.Enabled = isEditing;
      txtDetail.Text = MenuSeq.CreateDetailString(SelectedItem).Replace("\n", Environment.NewLine);
    }

    void DrawDataGridView()
    {
      dgv.Rows.Clear();
      foreach (var item in MenuSeq.Settings)
      {
        var i = dgv.Rows.Add(item.EquipmentName, item.SettingName, item.UpdateTime?.ToString("yy/MM/dd HH:mm"), item.WorkPartsNo,
          item.ProcessName, item.MainPrgNo, item.IsEnabled ? "○" : "");
        dgv.Rows[i].Tag = item;
      }
      dgv.ClearSelection();
      Draw();
    }
  }
}
