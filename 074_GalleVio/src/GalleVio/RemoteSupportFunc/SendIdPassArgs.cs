namespace GalleVio.RemoteSupportFunc {

   /// <summary>
   /// リモートサポートサーバーよりルーターユーザー名、パスワードを取得する。
   /// </summary>
   public sealed class SendIdPassArgs {
      /// <summary>
      /// ルーターユーザー名
      /// </summary>
      public string Id { get; set; }
      /// <summary>
      /// ルーターパスワード
      /// </summary>
      public string Pass { get; set; }
      /// <summary>
      /// 装置管理番号
      /// </summary>
      public string McId { get; set; }
      /// <summary>
      /// Tpoサーバとやりとりするリモサポ情報を特定するＩＤ。
      /// </summary>
      public string InfoId { get; set; }
   }
}
