using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Forms {

  /// <summary>作成条件（変動率・周期・点数）の説明を表示するガイド画面。</summary>
  internal class CondParamGuideForm : Form {

    /// <summary>閉じるボタンが押された（フォームは隠すだけ）。</summary>
    public event EventHandler CloseBtnClick = (_, _) => { };

    public CondParamGuideForm() {
      Text = ResStr(1);
      ShowInTaskbar = false;
      FormBorderStyle = FormBorderStyle.FixedToolWindow;
      ClientSize = new Size(560, 420);
      var btnClose = new Button { Text = ResStr(2), Dock = DockStyle.Bottom, Height = 30 };
      btnClose.Click += (_, _) => {
        Visible = false;
        CloseBtnClick(this, EventArgs.Empty);
      };
      var lblGuide = new Label {
          Dock = DockStyle.Fill,
          Text = Enumerable.Range(3, 11).Select(ResStr).JoinStr("\n")
      };
      Controls.Add(lblGuide);
      Controls.Add(btnClose);
      // ×ボタンでも破棄せず隠す（ConditionCtrlが破棄する）。
      FormClosing += (_, e) => {
        if (e.CloseReason != CloseReason.UserClosing) return;
        e.Cancel = true;
        btnClose.PerformClick();
      };
    }

    private static string ResStr(int no) { return ViewerPlugin.ResStr.Get(nameof(CondParamGuideForm), no); }
  }
}
