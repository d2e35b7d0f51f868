namespace GalleVio.RemoteSupportFunc {
   /// <summary>
   /// 自装置の"ダミーリモサポ申込み情報"を”リモートサポート申込み要求”状態に持つ"ダミーリモサポ申込み情報"があるか確認し，
   /// 且つルータ接続完了の要求。
   /// </summary>
   public sealed class WakeUpRemoteSupportForMyMcArgs {
      /// <summary>
      /// 自装置ＩＤ。
      /// </summary>
      public string McId { get; set; }
   }
}
