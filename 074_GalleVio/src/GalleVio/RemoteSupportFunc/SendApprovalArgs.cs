namespace GalleVio.RemoteSupportFunc {
   /// <summary>
   /// 続行中止情報を取得し、ルータへ送信する。
   /// </summary>
   public sealed class SendApprovalArgs {

      /// <summary>
      /// Tpoサーバとやりとりするリモサポ情報を特定するＩＤ。
      /// </summary>
      public string InfoGuid { get; set; }
   }
}
