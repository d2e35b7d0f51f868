/*
 * Edits one andon config entry, an abnormal level and a per-day count, held in the LvType and
 * Count properties. Callers set those properties, then call ConfigToCtl to show them, and
 * CtlToConfig to copy user edits back.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.AzureDb;

namespace EvlaTix.WelderAbnormalAndonPlugin.Controls {
  /// <summary>
  /// 異常警告灯コンフィグ設定のコントロールクラスです。
  /// </summary>
  public partial class AndonConfigValueEditCtrl : ConfigCtlBase {
    #region プロパティ
    /// <summary>
    /// 異常ランク
    /// </summary>
    public WelderAbnormalLvType LvType { get; set; }

    /// <summary>
    /// 回数
    /// </summary>
    public int Count { get; set; }

    private Range<int> CountRange => new Range<int>(0, 9999, 1);
    #endregion プロパティ


    #region コンストラクタ
    /// <summary>
    /// コンストラクタです。
    /// </summary>
    public AndonConfigValueEditCtrl() {
      InitializeComponent();

      label1.Text = ResStr(1);
    }
    #endregion コンストラクタ


    #region 表示データ処理
    /// <summary>
    /// Configのデータを表示用に変換します。
    /// </summary>
    public override void ConfigToCtl() {
      // The list is rebuilt on each call, so the selection below must come after it.
      cboAbnormalLvl.Items.Set(WelderAbnormalLvTypeMixin.ConfigList(), lvType => lvType.ConfigName());
      cboAbnormalLvl.SelectItem(LvType);

      // The 0 to 9999 range, step 1, from CountRange goes to the box with the value.
      numCount.SetValue(Count, CountRange);
    }

    /// <summary>
    /// Configのデータを入力データに変換します。
    /// </summary>
    public override void CtlToConfig() {
      LvType = cboAbnormalLvl.SelectedItem<WelderAbnormalLvType>();

      Count = numCount.Value.ToInt();
    }
    #endregion 表示データ処理


    #region 浅いイベント
    /// <summary>
    /// Designer wiring runs this on numCount Validated and on cboAbnormalLvl
    /// SelectionChangeCommitted.
    /// </summary>
    private void Ctrl_Change(object o, System.EventArgs args) {
      OnCtlChange(true);
    }
    #endregion 浅いイベント

    #region リソース文字列取得
    private static string ResStr(int no) {
      return ViewerPlugin.ResStr.Get(nameof(AndonConfigValueEditCtrl), no);
    }
    #endregion リソース文字列取得

  }
}
