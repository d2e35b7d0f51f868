namespace GalleVio.RemoteSupportFunc {

   /// <summary>
   /// 現在有効なリモサポ情報を取得する。
   /// </summary>
   public class GetValidRemoteSupportInfoArgs {
      ///<summary>
      ///リモサポ担当のマシーンID。
      ///</summary>
      public string McId { get; set; }
   }
}
