namespace GalleVio.RemoteSupportFunc {
   /// <summary>
   /// ユーザーからの接続開始承認情報を要求し、ルータへ送信する。
   /// </summary>
   public sealed class SendConfirmationArgs {
      /// <summary>
      ///ＭＣＩＤ。
      /// </summary>
      public string McId { get; set; } = "";

      /// <summary>
      /// リモサポ要求者名
      /// </summary>
      public string RequesterName { get; set; } = "";
   }
}
