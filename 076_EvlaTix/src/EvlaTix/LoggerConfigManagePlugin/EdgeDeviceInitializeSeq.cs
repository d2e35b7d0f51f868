/*
 * Drives a modal wizard that initializes a logger device. The form calls ToNextStep and
 * ReturnStep, which move CurrentState from device ID entry, through an optional major type choice,
 * to configuration choice. Leaving the ID step looks up the device and the device-management list
 * on the server, and rejects an unknown ID or a disused PC. The last step may pick a machine, then
 * opens the logger configuration web view and raises ConfigFormClose. Errors in either step method
 * are logged and shown in a message box instead of being rethrown, and Show must run first because
 * only it sets Form.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.LoggerConfigManagePlugin.Controls;
using EvlaTix.LoggerConfigManagePlugin.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.LoggerConfigManagePlugin
{
  /// <summary>
  /// ロガー初期化を順に処理するクラス
  /// </summary>
  internal class EdgeDeviceInitializeSeq
  {
    public InitializeStateType CurrentState { get; private set; } = InitializeStateType.InputDeviceId;
    /// <summary>
    /// CheckDeviceId replaces this on every advance from the ID step, so values from an earlier
    /// device are not kept.
    /// </summary>
    public LoggerDeviceManagementInfo DeviceInfo { get; private set; } = new LoggerDeviceManagementInfo();
    /// <summary>
    /// 選択した機種情報のID
    /// </summary>
    private string SelectMcId { get; set; } = "";

    /// <summary>
    /// This is copied from the form on each advance from the configuration step; a zero value means
    /// nothing was chosen.
    /// </summary>
    private SelectionConfigType SelectionConfigType { get; set; }

    private EdgeDeviceInitializeForm Form { get; set; }

    public bool IsFirstStep => CurrentState == InitializeStateType.InputDeviceId;
    public bool IsLastStep => CurrentState == InitializeStateType.ConfigSelect;
    private Lazy<IMachineInfos> McList => new Lazy<IMachineInfos>(() => Program.Viewer.GetMachineInfos(true));
    /// <summary>
    /// An empty handler is the starting value, so raising the event needs no null check.
    /// </summary>
    public event EventHandler ConfigFormClose = (e, x) => { };

    /// <summary>
    /// 次のステップに進める処理
    /// </summary>
    public void ToNextStep()
    {
      try
      {
        CurrentState.Switch()
          .Case(InitializeStateType.InputDeviceId, () =>
          {
            // If the lookup throws, CurrentState stays at InputDeviceId and the catch below shows
            // the error.
            CheckDeviceId();
            // ConfigSelect is the default next step; only devices whose record allows it take the
            // major type step first.
            CurrentState = InitializeStateType.ConfigSelect;
            if (this.DeviceInfo.MajorTypeSelectable)
            {
              CurrentState = InitializeStateType.MajorTypeSelect;
            }
          })
          .Case(InitializeStateType.MajorTypeSelect, () =>
            {
              // ﾌｫｰﾑでﾒｼﾞｬｰﾀｲﾌﾟをコンボボックスなどで選択できるバージョンで、ユーザーが「選択」押下した時の処理
              this.DeviceInfo.MajorType = this.Form.MajorType;
              CurrentState = InitializeStateType.ConfigSelect;
            })
          .Case(InitializeStateType.ConfigSelect, () =>
          {
            // This is cleared first, so a machine ID from an earlier, cancelled attempt is never
            // passed on.
            SelectMcId = "";
            SelectionConfigType = this.Form.SelectionConfigType;
            if (this.SelectionConfigType == 0)
            {
              throw new Exception(ResStr(1));
            }

            // On cancel the state stays ConfigSelect, so the user can choose again.
            if (!SelectMcs())
            {
              //ﾕｰｻﾞｰがｷｬﾝｾﾙをしたときは何もしない
              //機種選択ﾌｫｰﾑを閉じて終了
              return;
            }

            ShowConfigForm();
          })
          .Exception();
        // This is skipped when a step throws, because control jumps to the catch.
        DrawRequest();
      }
      catch (Exception e)
      {
        Program.SetErr(e);
        Program.ShowErrMsgBox(e, MsgBoxButtons.OK);
      }
    }

    private void ShowConfigForm()
    {
      // The major type is passed only when the device allows choosing it; otherwise the web view
      // receives null.
      var majorType = DeviceInfo.MajorTypeSelectable ? DeviceInfo.MajorType : (MachineMajorType?)null;
      LoggerConfigWeb.Show(
        SelectMcId,
        SelectionConfigType.SettingMode(),
        DeviceInfo.DeviceId,
        majorType);
      // The event is raised as soon as the web view's Show call returns.
      OnConfigFormClose();
    }

    /// <summary>
    /// 機種選択ﾌｫｰﾑを表示して、機種を選択した場合に、必要な情報をインスタンス変数に格納する
    /// </summary>
    /// <returns></returns>
    private bool SelectMcs()
    {
      // Adding a machine needs no existing one, so the machine ID stays empty.
      if (this.SelectionConfigType == SelectionConfigType.AddMc)
      {
        SelectMcId = "";
        // 機種の選択は行わない
        return true;
      }

      // The machine list is fetched here, and the picker is narrowed to the device's major type.
      var mc = McList.Value.SelectItem(Form, DeviceInfo.MajorType);
      if (mc == null)
      {
        return false;
      }
      SelectMcId = mc.McId;
      return true;
    }

    /* 前のステップに戻る処理 */
    public void ReturnStep()
    {
      try
      {
        CurrentState.Switch()
          .Case(InitializeStateType.MajorTypeSelect, () =>
          {
            //デバイスID入力のステップに戻る
            CurrentState = InitializeStateType.InputDeviceId;
          })
          .Case(InitializeStateType.ConfigSelect, () =>
          {
            // Stepping back mirrors ToNextStep: the major type step is revisited only when it was
            // used on the way forward.
            CurrentState = InitializeStateType.InputDeviceId;
            if (this.DeviceInfo.MajorTypeSelectable)
            {
              CurrentState = InitializeStateType.MajorTypeSelect;
            }
          })
          .Exception();
        DrawRequest();
      }
      catch (Exception e)
      {
        Program.SetErr(e);
        Program.ShowErrMsgBox(e, MsgBoxButtons.OK);
      }
      DrawRequest();
    }
    /// <summary>
    /// 入力されたデバイスIDの登録情報を取得して調べる
    /// </summary>
    private void CheckDeviceId()
    {
      //前の入力が変更されたか調べるため前の値をとっておく
      string prevDeviceId = this.DeviceInfo?.DeviceId ?? "";
      // This is reset before the lookup, so a failed lookup leaves an empty record and not the
      // previous device.
      DeviceInfo = new LoggerDeviceManagementInfo();
      // For example, "ab12" is looked up as "AB12".
      string deviceId = Form.DeviceId.ToUpper();//小文字で入力されたときも大文字で動作させる
      LoggerDeviceManagementInfo info = new LoggerDeviceManagementInfo();
      List<EdgeDeviceMngInfo> deviceList = new List<EdgeDeviceMngInfo>();
      Skin.Progress(ResStr(2), () =>
      {
        //デバイスIDを入れて、ロガー設定を取得する
        info = Program.Viewer.Service.GetLoggerEdgeDevice(deviceId, "");
        deviceList = Program.Viewer.Service.GetEdgeDeviceMngInfoList();
      });
      // A null record means the server does not know the ID.
      this.DeviceInfo = info ?? throw new Exception(ResStr(3));
      //PC名設定済みの場合
      if (!this.DeviceInfo.PcName.IsNullOrEmpty())
      {
        //PC名で端末管理情報を調べる
        var deviceMng = deviceList.FirstOrDefault(x =>
          x.RunningPcName.EqualsIgnoreCase(this.DeviceInfo.PcName));
        //PC使用停止である
        if (deviceMng != null && deviceMng.DeviceDisused)
        {
          // This runs only when the device has a PC name that matches a management entry, ignoring
          // case, and that entry is marked disused.
          Program.ThrowException(ResStr(6));
        }
      }

      // The form is told only when the ID found differs from the one before the reset, so entering
      // the same ID again does not notify it.
      if (this.DeviceInfo.DeviceId != prevDeviceId)
      {
        Form.Seq_OnDeviceChanged();
      }
    }

    public void Show()
    {
      this.Form = new EdgeDeviceInitializeForm();
      // The form needs its link to this sequence before it opens. Form stays set after the dialog
      // closes.
      Form.Seq = this;
      Form.ShowDialogAndDispose();
    }

    /// <summary>
    /// 画面再描画を要求する
    /// </summary>
    private void DrawRequest()
    {
      Form.Seq_Draw();
    }

    private void OnConfigFormClose()
    {
      ConfigFormClose(this, EventArgs.Empty);
    }

    /// <summary>
    /// View(ロガー設定画面)にて選択可能な機種区分を求める
    /// </summary>
    /// <param name="forLoggerManagerUseDevice">ロガー管理専用端末が対象</param>
    /// <returns></returns>
    public List<MachineMajorType> GetSelectableMachineMajorTypes(bool forLoggerManagerUseDevice)
    {
      // The result is the coded selectable types that the server also supports, in coded order; if
      // either lookup fails, an error box is shown and the list is empty.
      return Skin.Progress(
        ResStr(4),
        () =>
        {
          var ret = new List<MachineMajorType>();
          if (!Skin.ExceptionResult(() =>
              {
                //コードで定義したサポートすることができる 機種区分
                var coded = MachineMajorTypeMixIn.GetAllViewerSelectable(forLoggerManagerUseDevice);
                //サーバーで対応している機種区分
                var serverSupported = Program.Viewer.Service.GetSupportMachineMajorTypes();
                // For example, coded [A, B, C] and server [C, A] give [A, C].
                ret = coded.Where(serverSupported.Contains).ToList();
              }
            ))
          {
            Program.ShowErrMsgBox(ResStr(5), MsgBoxButtons.OK);
          }
          return ret;
        }
      );
    }

    /// <summary>
    /// Resource strings are looked up by this class's name and a number.
    /// </summary>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EdgeDeviceInitializeSeq), no);
  }
}
