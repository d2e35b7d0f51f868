namespace GalleVio.RemoteSupportFunc {
   /// <summary>
   /// リモタスの実施承認
   /// </summary>
   public class RemoteSupportApprovalArgs {

      /// <summary>
      /// TPOサーバで保持する情報ＩＤ。
      /// </summary>
      public string InfoGuid { get; set; }
   }
}
