namespace GalleVio
{
    /// <summary>
    /// 一意に特定できる値 ID を持っていて、自分自身と内容を比較できる機能を持つインターフェース
    /// </summary>
    public interface IDiffCheckable<TSelf>
    {
        /// <summary>
        /// 一意に特定できる値を返す。
        /// </summary>
        string GetId();

        /// <summary>
        /// 引数とインスタンスとの値を比べて差分があったら true を返す。
        /// </summary>
        bool HasDiff(TSelf another);
    }
}
