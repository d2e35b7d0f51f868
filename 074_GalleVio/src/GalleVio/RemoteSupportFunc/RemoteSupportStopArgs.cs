namespace GalleVio.RemoteSupportFunc {
   /// <summary>
   /// ルータのＦＷ接続を切断する。
   /// </summary>
   public class RemoteSupportStopArgs {
      /// <summary>
      /// ＭＣＩＤ
      /// </summary>
      public string McId { get; set; } = "";
   }
}
