/*
 * Defines the two wire formats of the RPC. RpcMethodArgs holds a method name and up to two items
 * in an Args section, and RpcMethodResult holds a method name and one item in a Result section.
 * Both convert to and from config strings through ConfigBase, with ReadInner and WriteInner
 * building a fresh IniFlow bound to the object on each call. Items are stored through
 * DataContractSerializer, and any slot typed object is left out entirely.
 */
namespace Ralvero.Common.Data
{
    /// <summary>
    /// RPCメソッドの引数の構造体です。
    /// </summary>
    internal class RpcMethodArgs<T1, T2> : ConfigBase
    {
        /// <summary>
        /// メソッド名です。
        /// </summary>
        public string MethodName { get; set; }

        /// <summary>
        /// アイテムです。
        /// </summary>
        public T1 Item { get; set; }

        /// <summary>
        /// アイテム2です。
        /// </summary>
        public T2 Item2 { get; set; }

        /// <summary>
        /// フローを取得します。
        /// </summary>
        /// <returns>フローです。</returns>
        private IniFlow<RpcMethodArgs<T1, T2>> GetFlow()
        {
            var flow = new IniFlow<RpcMethodArgs<T1, T2>>(this);

            flow.AddSection("Args");

            flow.Add(e => e.MethodName, "");

            // Object marks an unused slot: the client fills it with a placeholder and the server's
            // name-only parse uses it, so skipping it means neither side writes or reads an item
            // there. Client and server must agree on T1 and T2, because a slot written under one
            // type is read back under the other.
            if (typeof(T1) != typeof(object))
            {
                // default(T1) is the entry's default value, for example 0 for int or null for a
                // class.
                flow.AddByDataContractSerializer(e => e.Item, default(T1));
            }

            if (typeof(T2) != typeof(object))
            {
                flow.AddByDataContractSerializer(e => e.Item2, default(T2));
            }

            return flow;
        }

        /// <summary>
        /// INIファイルを読み込みます。
        /// </summary>
        /// <param name="ini">INI操作クラスです。</param>
        /// <returns>自身を返します。</returns>
        protected override bool ReadInner(IniBase ini)
        {
            // Reading and writing use the same flow, so both sides see the same section, entry
            // names and order.
            return GetFlow().Read(ini);
        }

        /// <summary>
        /// INIファイルに書き込みます。
        /// </summary>
        /// <param name="ini">INI操作クラスです。</param>
        /// <param name="all">全てを書き込む場合、真です。</param>
        /// <returns>自身を返します。</returns>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return GetFlow().Write(ini, all);
        }
    }

    /// <summary>
    /// RPCメソッドの結果の構造体です。
    /// </summary>
    internal class RpcMethodResult<T> : ConfigBase
    {
        /// <summary>
        /// メソッド名です。
        /// </summary>
        public string MethodName { get; set; }

        /// <summary>
        /// アイテムです。
        /// </summary>
        public T Item { get; set; }

        /// <summary>
        /// フローを取得します。
        /// </summary>
        /// <returns>フローです。</returns>
        private IniFlow<RpcMethodResult<T>> GetFlow()
        {
            var flow = new IniFlow<RpcMethodResult<T>>(this);

            flow.AddSection("Result");

            flow.Add(e => e.MethodName, "");

            // The same object rule as in the arguments applies: for action results T is object, so
            // only MethodName is sent.
            if (typeof(T) != typeof(object))
            {
                flow.AddByDataContractSerializer(e => e.Item, default(T));
            }

            return flow;
        }

        /// <summary>
        /// INIファイルを読み込みます。
        /// </summary>
        /// <param name="ini">INI操作クラスです。</param>
        /// <returns>自身を返します。</returns>
        protected override bool ReadInner(IniBase ini)
        {
            return GetFlow().Read(ini);
        }

        /// <summary>
        /// INIファイルに書き込みます。
        /// </summary>
        /// <param name="ini">INI操作クラスです。</param>
        /// <param name="all">全てを書き込む場合、真です。</param>
        /// <returns>自身を返します。</returns>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return GetFlow().Write(ini, all);
        }
    }
}
