/*
 * Hosts a navigation frame whose current page decides what the surrounding controls show: the step
 * and sub-step labels, the info text, the chat panel and the return-to-start button. The
 * constructor fills the label names from the consulting states and resource strings, then hands
 * the shared ConsultingSeq to the chat view. On load, the first page is chosen by whether the
 * sequence info has an update date. DrawSimple refreshes those controls from the current page
 * after each navigation and on each timer tick, while Draw also redraws the page itself on the UI
 * thread.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ToolConsultingPlugin.Pages;
using EvlaTix.ToolConsultingPlugin.Guis;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ToolConsultingPlugin {
  partial class ConsultingForm : MdiChildFormBase, INameAndValuesGetMethod {

    ConsultingSeq Seq { get; }

    [Obsolete("Use another constructor!!!")]
    public ConsultingForm() :
      this(null) { }


    public ConsultingForm(ConsultingSeq seq) {
      InitializeComponent();

      // In design mode the rest of the setup is skipped, so Seq stays unset.
      if (Program.IsDesignMode) return;

      KMLib.Controls.Gui.Init(this);

      ControlMixIn.ChangeFont(this);
      ControlMixIn.RefreshTabIndex(this);

      btnStartPage.Text = ResStr(7);
      caption1.Text = ResStr(8);
      caption2.Text = ResStr(9);
      Text = ResStr(10);

      Seq = seq;

      // ステップ・ラベルズの設定
      stepLabels.Names = ToolConsultingStateMixIn.GetAll()
        .ToList(x => ToolConsultingStateMixIn.Name(x));
      // MaxNo equals the number of consulting states, so the labels cover every state returned by
      // GetAll.
      stepLabels.MaxNo = stepLabels.Names.Count;

      // サブ・ステップ・ラベルズの設定
      subStepLabels.Names = List.New(
        ResStr(1),
        ResStr(2),
        ResStr(3),
        ResStr(4),
        ResStr(5)
      );
      subStepLabels.MaxNo = 5;

      chatView.Init(Seq);
    }


    public override string MenuId {
      get { return ViewerPlugin.MenuId; }
    }


    private void ConsultingForm_Load(object sender, EventArgs e) {
      // A default UpdateDate means the info was never updated, so the form starts on StartPage;
      // otherwise it opens ConsultingPage.
      if (Seq.Info.UpdateDate == default(DateTime)) {
        navigationFrame.Navigate(new StartPage());
      }
      else {
        navigationFrame.Navigate(new ConsultingPage());
      }

      Draw();
    }


    PageBase CurrectPage => navigationFrame.CurrentPage as PageBase;


    void DrawSimple() {
      var page = CurrectPage;
      // Nothing is updated when the frame has no page or its page is not a PageBase.
      if (page == null) return;

      // ステップ・ラベルズの表示状態と状態
      stepLabelsHost.Visible = page.CanUseStep;
      stepLabels.No = page.StepNo;

      // サブ・ステップ・ラベルズの表示状態と状態
      pnlSubStepLabels.Visible = page.CanUseSubStep;
      subStepLabels.No = page.SubStepNo;

      // 情報の表示状態と内容
      pnlInfo.Visible = page.InfoLabelVisible;
      // The info text is built only when it is shown; a hidden info panel gets an empty label.
      lblInfo.Text = page.InfoLabelVisible ? (Seq.GetInfoText(page)) : ("");

      pnlChat.Visible = page.ChatVisible;
      chatView.Draw();

      // 最初の画面へ戻るボタンとの間のマージンの表示状態と状態
      pnlButtonMargin.Visible =
        btnStartPage.Visible = page.StartPageButtonVisible;
    }


    public void Draw() {
      // InvokeIfRequired lets Draw be called from any thread.
      this.InvokeIfRequired(() => {
        DrawSimple();
        CurrectPage?.Draw();
      });
    }

    /// <summary>
    /// Each page that is a PageBase is handed the shared sequence in the Navigating event.
    /// </summary>
    private void navigationFrame_Navigating(object sender, NavigationFrame.NavigatingEventArgs e) {
      (e.Page as PageBase)?.OnNavigating(Seq);
    }

    private void navigationFrame_Navigated(object sender, EventArgs e) {
      DrawSimple();
    }

    private void btnStartPage_Click(object sender, EventArgs e) {
      const MsgBoxButtons buttons =
        MsgBoxButtons.OkCancel;

      // Any answer but OK cancels the return.
      if (MsgBox.Show(ResStr(6), Program.Name, buttons, MessageBoxIcon.Exclamation).IsNotOk()) {
        return;
      }

      navigationFrame.Navigate(new StartPage());
      // Clearing the back history after navigating stops the user from going back to the abandoned
      // pages.
      navigationFrame.ClearBack();
    }

    /// <summary>
    /// Each 200 ms tick refreshes only the surrounding controls, not the page itself.
    /// </summary>
    private void tmrRefresh_Tick(object sender, EventArgs e) {
      DrawSimple();
    }

    public KeyValueList<string, string> GetNameAndValues() {
      var ret = new KeyValueList<string, string>();

      // この画面で用いている値を関係するものすべて列挙すること。

      ret.AddRange(Seq.Info.GetNameAndValues("Info"));
      // Only the message count is listed, not the messages.
      ret.Add("Messages.Count", Seq.Messages.Count.ToString());

      return ret;
    }

    static string ResStr(int no) {
      // Strings are looked up by this class's name plus a number.
      return ViewerPlugin.ResStr.Get(nameof(ConsultingForm), no);
    }
  }
}
