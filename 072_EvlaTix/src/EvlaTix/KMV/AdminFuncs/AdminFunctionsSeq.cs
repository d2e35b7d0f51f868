/*
 * Gates admin actions behind a password that is cached for a limited time, and builds the admin
 * menu items that open the admin dialogs. Init starts a one-second timer running DoWork, which
 * clears the cached Password when PasswordStopwatch is stopped or has run for five minutes.
 * Execute prompts for the password if none is cached, raises the service access level to 3 with
 * it, caches it and starts the stopwatch, runs the action, and then drops back to level 2.
 * CreateMenuItems returns items whose callbacks open the private dialog methods below over the
 * given owner form.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.DataAttributes;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.Properties;
using GalleVio;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;
using MachineInfo = EvlaTix.KMLib.MachineInfo;
using MenuItem = EvlaTix.KMLib.MenuItem;

namespace EvlaTix.KMV.AdminFuncs
{
  /// <summary>管理者機能_シーケンス</summary>
  class AdminFunctionsSeq
  {
    #region 定義

    /// <summary>タイマ処理</summary>
    public void Init()
    {
      // Replaces the default Work instance with one that calls DoWork every second.
      Work = new TimerWork(IntMixIn.Sec(1), DoWork);
    }

    /// <summary>終了処理</summary>
    public void Term()
    {
      // Waits up to 5000 ms for the timer work to stop.
      Work.CancelAndWait(5 * 1000);
    }

    /// <summary>タイマ処理</summary>
    private void DoWork()
    {
      // A stopwatch that has never started counts as expired, so the password stays empty until
      // Execute caches one. For example, a password cached at 10:00:00 is cleared at the first
      // tick at or after 10:05:00.
      if (PasswordStopwatch.IsRunning.Not() ||
          PasswordStopwatch.Elapsed >= IntMixIn.Minute(5))
      {
        PasswordStopwatch.Stop();
        // Stop is called again on the expired path so the next tick still takes this branch until
        // Execute starts a new stopwatch.
        Password = "";
      }
    }

    /// <summary>管理者機能を実行する</summary>
    public void Execute(Form owner, Action action)
    {
      // A cached password is used without prompting; otherwise the InputBox fills the local copy
      // by ref, refuses an empty entry, and a cancel returns before the access level changes or
      // the action runs.
      var password = Password;
      if (StringMixIn.IsNullOrWhiteSpace(Password))
      {
        if (new InputBox()
        {
          Message = ResStr(1) + "  " + ResStr(13),
          Title = Program.Name,
          Buttons = MsgBoxButtons.OkCancel,
          IsPassword = true,
          EmptyEnabled = false,
          TopMost = true,
        }.Show(ref password).IsNotOk()) { return; }
      }

      var info = new AccessLevelSetInfo();
      info.Level = 3;
      info.AdminPassword = password;
      // The cached Password is checked again rather than the local copy. A password that is
      // already cached keeps its original stopwatch, so using it does not extend the five-minute
      // window.
      Skin.Progress(ResStr(2), () => Program.Service.SetAccessLevel(info));
      if (StringMixIn.IsNullOrWhiteSpace(Password))
      {
        Password = password;
        PasswordStopwatch = Stopwatch.StartNew();
      }

      // The finally block sets the level back to 2 even when the action throws. It is reached only
      // after level 3 was requested.
      try
      {
        action();
      }
      finally
      {
        Program.Service.SetAccessLevel(new AccessLevelSetInfo() { Level = 2 });
      }
    }

    /// <summary>パスワードあり</summary>
    public bool HasPassword => StringMixIn.IsNullOrWhiteSpace(Password).Not();

    /// <summary>メニューアイテム一覧を作成する</summary>
    public List<MenuItem> CreateMenuItems(Form owner)
    {
      var result = new List<MenuItem>();

      // 設定
      foreach (var key in AdminAccountMixin.GetAll())
      {
        // The EventHub entry is left out when the server reports no accessible machine.
        if (key.EqualsAny(AdminConfigType.EventHub) &&
            Program.Service.ServerInfo.AccessableMcExists.Not()) continue;

        // EventHub and ToolsUnited go under MenuCategory.Close and the other types under User, all
        // with order 10. Each lambda captures the key of its own loop iteration.
        if (key.EqualsAny(AdminConfigType.EventHub, AdminConfigType.ToolsUnited))
        {
          result.Add(new MenuItem(
            key.ConfigName(),
            () => EditAdmin(owner, key),
            key.Image(),
            10,
            MenuCategory.Close,
            key.Summary(),
            CreateIdentifier(key.ImageName())));
        }
        else
        {
          result.Add(new MenuItem(
            key.ConfigName(),
            () => EditAdmin(owner, key),
            key.Image(),
            10,
            MenuCategory.User,
            key.Summary(),
            CreateIdentifier(key.ImageName())));
        }
      }

      // PC認証設定
      result.Add(new MenuItem(
        ResStr(4),
        () => EditPcAuthentication(owner),
        Properties.Resources.PcAuthentication,
        20,
        MenuCategory.User,
        ResStr(14),
        CreateIdentifier(nameof(Properties.Resources.PcAuthentication))));

      // The machine-related entries, with orders 30 to 70, exist only when an accessible machine
      // is reported. PC authentication, at order 20, is always added.
      if (Program.Service.ServerInfo.AccessableMcExists)
      {
        // 建機情報
        result.Add(new MenuItem(
          ResStr(8),
          () => ShowMcInfo(owner),
          Properties.Resources.MachineryInfo,
          30,
          MenuCategory.User,
          ResStr(15),
          CreateIdentifier(nameof(Properties.Resources.MachineryInfo))));

        // データ帰属
        result.Add(new MenuItem(
          ResStr(9),
          () => ShowDataAttributeForm(owner),
          Properties.Resources.DataAttribution,
          40,
          MenuCategory.User,
          ResStr(16),
          CreateIdentifier(nameof(Properties.Resources.DataAttribution))));

        // 建機データ共有
        result.Add(new MenuItem(
          ResStr(10),
          () => ShowMachineryShareForm(owner),
          Properties.Resources.MachineDataSharing,
          50,
          MenuCategory.User,
          ResStr(17),
          CreateIdentifier(nameof(Properties.Resources.MachineDataSharing))));
        // MESリンク設定
        result.Add(new MenuItem(
          ResStr(18),
          () => ShowMesLinkConfigForm(owner),
          Properties.Resources.MesLinkMenu,
          60,
          MenuCategory.Close,
          ResStr(19),
          CreateIdentifier(nameof(Properties.Resources.MesLinkMenu))));
        
        // DBレプリケーション
        result.Add(new MenuItem(
          ResStr(25),
          () => ShowDbReplicationConfigForm(owner),
          Properties.Resources.DbReplication,
          70,
          MenuCategory.Close,
          ResStr(26),
          CreateIdentifier(nameof(Properties.Resources.DbReplication))));
      }

      // Identifiers prefix the resource name, for example "AdminFunctionPcAuthentication".
      string CreateIdentifier(string str) => "AdminFunction" + str;
      return result;
    }

    /// <summary>設定編集</summary>
    private void EditAdmin(Form owner, AdminConfigType type)
    {
      new AdminEditForm() { ConfigType = type }.ShowDialogAndDispose(owner);
    }

    /// <summary>PC認証設定</summary>
    private void EditPcAuthentication(Form owner)
    {
      new PcAuthenticationsEditForm().ShowDialogAndDispose(owner);
    }

    /// <summary>建機情報</summary>
    private void ShowMcInfo(Form owner)
    {
      new McInfoViewDialogForm().ShowDialogAndDispose(owner);
    }

    /// <summary>データ帰属</summary>
    private void ShowDataAttributeForm(Form owner)
    {
      new DataAttributeForm().ShowDialogAndDispose(owner);
    }

    /// <summary>建機データ共有</summary>
    private void ShowMachineryShareForm(Form owner)
    {
      MachineryShareForm.ShowForm(owner);
    }

    /// <summary>DBレプリケーション</summary>
    private void ShowDbReplicationConfigForm(Form owner)
    {
      // The admin info is loaded under a progress display, and the dialog is shown after the load
      // returns.
      AdminInfo adminInfo = null;
      Skin.Progress(
        ResStr(27),
        () => adminInfo = Program.Service.GetEditAdmin());
      ConStrConfigForm.Show(owner, adminInfo, false);
    }

    /// <summary>MESリンク設定</summary>
    private void ShowMesLinkConfigForm(Form owner)
    {
      try
      {
        var form = new AtcEventHubInfoForm();
        form.Text = ResStr(20);

        // The whole AdminInfo is loaded so the fields that are not edited here are sent back
        // unchanged by SetEditAdmin.
        var config = Skin.Progress(
          ResStr(21),
          () => Program.Service.GetEditAdmin());

        // The machine list is fetched only when the form calls this function. Each info key is
        // converted with MachineInfo.FromInfoKey.
        form.GetMcInfosFunc = () => Skin.Progress(
          ResStr(28),
          () => Program.Service.GetMcInfos(true, true).Select(MachineInfo.FromInfoKey).ToList());

        form.EventHubEnabled = config.EventHubEnabled;
        form.EventHubConnectionString = config.MesEventHubConnectionString;
        form.EventHubName = config.MesEventHubName;
        form.TargetMcIdList = config.EventHubTargetMcIdList;

        // A cancel returns without saving and without showing a message.
        if (form.ShowDialogAndDispose(owner).IsNotOk()) return;

        // The edited values are read from the form after ShowDialogAndDispose returns and are
        // copied into the loaded config.
        config.EventHubEnabled = form.EventHubEnabled;
        config.MesEventHubConnectionString = form.EventHubConnectionString;
        config.MesEventHubName = form.EventHubName;
        config.EventHubTargetMcIdList = form.TargetMcIdList;

        Skin.Progress(
          ResStr(22),
          () => Program.Service.SetEditAdmin(config));

        MsgBox.Show(ResStr(23));
      }
      catch (Exception ex)
      {
        // Any exception from loading, the dialog or saving is recorded and shown, with its message
        // put into ResStr(24).
        Program.SetErr(ex);
        MsgBox.Show(string.Format(ResStr(24), ex.Message));
      }
    }
    #endregion

    #region リソース文字列

    /// <summary>リソース文字列を取得する</summary>
    private static string ResStr(int no) { return Program.ResStr.Get(nameof(AdminFunctionsSeq), no); }

    #endregion

    #region プロパティ

    /// <summary>Password</summary>
    private string Password { get; set; } = "";

    /// <summary>PasswordStopwatch</summary>
    private Stopwatch PasswordStopwatch { get; set; } = new Stopwatch();

    /// <summary>Work</summary>
    private TimerWork Work { get; set; } = new TimerWork();

    #endregion
  }
}
