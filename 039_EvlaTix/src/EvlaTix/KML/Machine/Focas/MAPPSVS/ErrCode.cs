/*
 * Named int results returned by the Rdsn_ native calls.
 */
namespace EvlaTix.KML.Machine.Focas.MAPPSVS
{
    public class ErrCode
    {
        public const int RDSNERROR_SUCCESS = 0;
        public const int RDSNERROR_FAILED_TO_CONNCET = -8000000;   // ホスト間ファイル通信開始に失敗しました。
    }
}
