namespace EvlaTix.LoggerConfigManagePlugin.Controls
{
    /// <summary>
    /// 設備の設定方法 (the choice of ConfigSelectCtrl's buttons; None: nothing chosen yet)
    /// </summary>
    internal enum SelectionConfigType
    {
        None = 0,
        /// <summary>設備新規登録</summary>
        AddMc,
        /// <summary>設備新規登録 (既存設備の設定コピー)</summary>
        AddMcAndCopy,
        /// <summary>登録済み設備から選択</summary>
        SelectMc,
    }
}
