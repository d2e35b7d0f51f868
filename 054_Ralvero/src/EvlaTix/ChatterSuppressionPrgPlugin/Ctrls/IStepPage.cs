namespace EvlaTix.ChatterSuppressionPrgPlugin.Ctrls {

  /// <summary>ウィザードの各ページ。MainFormが遷移の前に呼ぶ。</summary>
  public interface IStepPage {
    void OnNavigating();
  }
}
