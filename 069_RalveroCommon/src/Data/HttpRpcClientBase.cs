/*
 * Turns typed method calls into HTTP POST requests to a server at IpAddress and turns each reply
 * back into a typed value. Every Action and Func overload funnels into FuncInner and fills any
 * unused argument slot with a plain object placeholder. FuncInner packs the method name and items
 * into an RpcMethodArgs config string, posts it as UTF-8 text, and returns the response body. The
 * Func overloads parse that body with RpcMethodResult and return its Item, while the Action
 * overloads drop it. One HttpClient is kept per instance and reused for all its calls.
 */
using System;
using System.Net.Http;
using System.Text;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// HttpRpcのクライアント側のベースクラスです。
    /// </summary>
    public class HttpRpcClientBase
    {
        /// <summary>
        /// HTTPクライアントです。
        /// </summary>
        private HttpClient Client { get; } = new HttpClient();

        /// <summary>
        /// IPアドレスです。
        /// </summary>
        public string IpAddress { get; set; } = "";

        /// <summary>
        /// アクションを呼び出します。
        /// </summary>
        /// <param name="method">メソッド情報です。</param>
        protected void Action(MethodInfoLite method)
        {
            // Both slots are typed object, so RpcMethodArgs registers neither item in its flow and
            // the placeholders are never serialized; only the method name is sent. The reply is
            // ignored, but a failed status still throws from FuncInner.
            FuncInner<object, object>(method, new object(), new object());
        }

        /// <summary>
        /// アクションを呼び出します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <param name="method">メソッド情報です。</param>
        /// <param name="item">メソッド引数アイテムです。</param>
        protected void Action<TArgsItem>(MethodInfoLite method, TArgsItem item)
        {
            // Only the second slot is a placeholder; the server must register this name with the
            // same TArgsItem so both ends use the same item entry.
            FuncInner<TArgsItem, object>(method, item, new object());
        }

        /// <summary>
        /// アクションを呼び出します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <typeparam name="TArgsItem2">メソッド引数アイテム2の型です。</typeparam>
        /// <param name="method">メソッド情報です。</param>
        /// <param name="item">メソッド引数アイテムです。</param>
        /// <param name="item2">メソッド引数アイテム2です。</param>
        protected void Action<TArgsItem, TArgsItem2>(MethodInfoLite method, TArgsItem item, TArgsItem2 item2)
        {
            FuncInner(method, item, item2);
        }
        
        /// <summary>
        /// ファンクションを呼び出します。
        /// </summary>
        /// <typeparam name="TResultItem">メソッド結果アイテムの型です。</typeparam>
        /// <param name="method">メソッド情報です。</param>
        /// <returns>メソッド結果のアイテムを返します。</returns>
        protected TResultItem Func<TResultItem>(MethodInfoLite method)
        {
            // The call blocks until the reply arrives; the body is the server's RpcMethodResult
            // config string.
            string str = FuncInner<object, object>(method, new object(), new object());

            var resultMethod = new RpcMethodResult<TResultItem>();
            // If TResultItem is object, the result flow has no Item entry, so Item stays at the
            // null it was created with.
            resultMethod.FromConfigString(str);

            return resultMethod.Item;
        }

        /// <summary>
        /// ファンクションを呼び出します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <typeparam name="TResultItem">メソッド結果アイテムの型です。</typeparam>
        /// <param name="method">メソッド情報です。</param>
        /// <param name="item">メソッド引数アイテムです。</param>
        /// <returns>メソッド結果のアイテムを返します。</returns>
        protected TResultItem Func<TArgsItem, TResultItem>(MethodInfoLite method, TArgsItem item)
        {
            string str = FuncInner<TArgsItem, object>(method, item, new object());

            var resultMethod = new RpcMethodResult<TResultItem>();
            resultMethod.FromConfigString(str);

            return resultMethod.Item;
        }

        /// <summary>
        /// ファンクションを呼び出します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <typeparam name="TArgsItem2">メソッド引数アイテム2の型です。</typeparam>
        /// <typeparam name="TResultItem">メソッド結果アイテムの型です。</typeparam>
        /// <param name="method">メソッド情報です。</param>
        /// <param name="item">メソッド引数アイテムです。</param>
        /// <param name="item2">メソッド引数アイテム2です。</param>
        /// <returns>メソッド結果のアイテムを返します。</returns>
        protected TResultItem Func<TArgsItem, TArgsItem2, TResultItem>(MethodInfoLite method, TArgsItem item, TArgsItem2 item2)
        {
            string str = FuncInner(method, item, item2);

            var resultMethod = new RpcMethodResult<TResultItem>();
            resultMethod.FromConfigString(str);

            return resultMethod.Item;
        }
        
        /// <summary>
        /// ファンクションを呼び出す下請け処理です。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <typeparam name="TArgsItem2">メソッド引数アイテム2の型です。</typeparam>
        /// <param name="method">メソッド情報です。</param>
        /// <param name="item">メソッド引数アイテムです。</param>
        /// <param name="item2">メソッド引数アイテム2です。</param>
        /// <returns>ファンクションの文字列を返します。</returns>
        private string FuncInner<TArgsItem, TArgsItem2>(MethodInfoLite method, TArgsItem item, TArgsItem2 item2)
        {
            // The request work is handed to Skin.Option with the IsLoggingMethod flag for this
            // name and a wrapper that runs it through Skin.Log under this method's info, so
            // overriding IsLoggingMethod changes only that flag.
            return Skin.Option<string>(IsLoggingMethod(method.Name),
                x => Skin.Log(method, "", x),
                () =>
                {
                    var argsMethod = new RpcMethodArgs<TArgsItem, TArgsItem2>()
                    {
                        MethodName = method.Name,
                        Item = item,
                        Item2 = item2
                    };

                    // サーバに接続します。
                    var content = new StringContent(argsMethod.ToConfigString(), Encoding.UTF8, @"text/plain");
                    // Both the post and the body read block on .Result. IpAddress goes straight
                    // into the host part of the URL, so with its default empty string there is no
                    // host and it must be set before any call.
                    HttpResponseMessage response = Client.PostAsync($@"http://{IpAddress}/", content).Result;

                    // 成功以外の場合、
                    if (response.IsSuccessStatusCode.Not())
                    {
                        // 例外をスローします。
                        throw new Exception("サーバへの送信に失敗しました。");
                    }

                    // Any success status gets here; the server replies 500 when its handler
                    // throws, which ends in the exception above instead.
                    return response.Content.ReadAsStringAsync().Result;
                }
                );
        }

        /// <summary>
        /// メソッド名がログ出力する場合、真を返します。
        /// </summary>
        /// <param name="methodName">メソッド名です。</param>
        /// <returns>ログ出力する場合、真です。</returns>
        protected virtual bool IsLoggingMethod(string methodName)
        {
            // Returns true for every name; a subclass can return false for chosen names.
            return true;
        }
    }
}
