/*
 * Hosts named handlers behind an HttpListener on port 80 for every host name, answering the POST
 * requests that HttpRpcClientBase builds. Subclasses register typed delegates through AddAction
 * and AddFunc, which wrap each one into a string-to-string adapter stored in the Methods
 * dictionary under its name. Init must run before anything is served; it first calls Term, so a
 * second Init replaces the old listener. Each request is accepted in ListenerCallback and handled
 * on Skin.Async. It is parsed once just for its method name, then passed whole to the matching
 * adapter, which parses it with its own types, calls the delegate and serializes the result back.
 */
using System;
using System.Collections.Generic;
using System.Net;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// HttpRpcのサーバ側のベースクラスです。
    /// </summary>
    public class HttpRpcServerBase
    {
        /// <summary>
        /// HTTPリスナです。
        /// </summary>
        private HttpListener Listener { get; set; } = new HttpListener();

        /// <summary>
        /// メソッドを呼び出す為の辞書です。
        /// </summary>
        private Dictionary<string, Func<string, string>> Methods { get; } = new Dictionary<string, Func<string, string>>();

        /// <summary>
        /// 初期化します。
        /// </summary>
        public void Init()
        {
            // 終了します。
            Term();

            // ログ出力します。
            Skin.Log(this.Method(), "", () =>
            {
                // HTTPリスナを作成します。
                Listener = new HttpListener();

                // 全ホストを登録します。
                Listener.Prefixes.Clear();
                // The + wildcard binds port 80 for any host name; on Windows such a prefix
                // normally needs administrator rights or a URL reservation, otherwise Start
                // throws.
                Listener.Prefixes.Add(@"http://+:80/");

                // HTTPリスナを開始します。
                Listener.Start();

                // HTTPコンテキストの受信時のコールバックを開始します。
                Listener.BeginGetContext(ListenerCallback, Listener);
            });
        }

        /// <summary>
        /// 終了します。
        /// </summary>
        public void Term()
        {
            // ログ出力します。
            Skin.Log(this.Method(), "", () =>
            {
                // 例外をスキップしながら、HTTPリスナを終了します。
                Skin.ExceptionLog(() => Listener.Close());
            });
        }

        /// <summary>
        /// リスナの非同期受信時のコールバックです。
        /// </summary>
        /// <param name="ar">非同期結果です。</param>
        private void ListenerCallback(IAsyncResult ar)
        {
            // 聴いていない場合、
            if (Listener.IsListening.Not())
            {
                // 終了します。
                return;
            }

            // 次の通知を受け付けます。
            Listener.BeginGetContext(ListenerCallback, Listener);

            // 非同期で処理します。
            Skin.Async(() =>
            {
                // HTTPリスナコンテキストを取得します。
                HttpListenerContext context = Listener.EndGetContext(ar);

                // リクエストおよびレスポンスを取得します。
                HttpListenerRequest request = context.Request;

                // POST以外の場合、
                if (request.HttpMethod.EqualsIgnoreCase("POST").Not())
                {
                    // ログ追加します。
                    Log.Add(new { request.HttpMethod, request.Url }.GetDump(), false);

                    // レスポンスを閉じます。
                    context.Response.Close();

                    // 終了します。
                    return;
                }

                // The callback has already re-armed BeginGetContext, so while this request runs
                // the next one can be accepted and handled in parallel. Non-POST requests were
                // closed above without a body; from here the finally block closes the response on
                // every path.
                HttpListenerResponse response = context.Response;

                // POSTの場合、

                try
                {
                    // ボディ部分を取得します。
                    string str = request.InputStream.ReadAll().DecodeToStr();

                    // Parsed with object slots only to learn MethodName: the flow skips
                    // object-typed items. The typed payload is left for the handler, which gets
                    // the whole string and parses it again with its own type parameters.
                    var argsMethod = new RpcMethodArgs<object, object>();
                    argsMethod.FromConfigString(str);

                    // メソッドを呼び出してバイト配列を取得します。
                    byte[] bytes = Invoke(argsMethod.MethodName, str).EncodeToBytes();

                    // メソッド結果を送信します。
                    response.ContentLength64 = bytes.Length;
                    // ContentLength64 is set before the first write, because the headers are sent
                    // with that write and cannot change afterwards.
                    response.OutputStream.Write(bytes, 0, bytes.Length);
                    response.OutputStream.Close();
                }
                catch
                {
                    // A failure here, such as an unknown method name from Invoke, becomes status
                    // 500, which the client turns into its send-failure exception; the exception
                    // is still rethrown into the Skin.Async work.
                    response.StatusCode = 500;
                    throw;
                }
                finally
                {
                    // レスポンスを閉じます。
                    response.Close();
                }
            });
        }

        /// <summary>
        /// アクションを追加します。
        /// </summary>
        /// <param name="methodName">メソッド名です。</param>
        /// <param name="action">アクションです。</param>
        protected void AddAction(string methodName, Action action)
        {
            // The zero-argument action is adapted to the two-slot form with object slots, matching
            // the client's placeholders, so no item is read from the request.
            AddMethodInner(methodName, x => InvokeAction<object, object>(x, (item, item2) => action()));
        }

        /// <summary>
        /// アクションを追加します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <param name="methodName">メソッド名です。</param>
        /// <param name="action">アクションです。</param>
        protected void AddAction<TArgsItem>(string methodName, Action<TArgsItem> action)
        {
            AddMethodInner(methodName, x => InvokeAction<TArgsItem, object>(x, (item, item2) => action(item)));
        }

        /// <summary>
        /// アクションを追加します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <typeparam name="TArgsItem2">メソッド引数アイテム2の型です。</typeparam>
        /// <param name="methodName">メソッド名です。</param>
        /// <param name="action">アクションです。</param>
        protected void AddAction<TArgsItem, TArgsItem2>(string methodName, Action<TArgsItem, TArgsItem2> action)
        {
            AddMethodInner(methodName, x => InvokeAction(x, action));
        }

        /// <summary>
        /// ファンクションを追加します。
        /// </summary>
        /// <typeparam name="TResultItem">メソッド結果アイテムの型です。</typeparam>
        /// <param name="methodName">メソッド名です。</param>
        /// <param name="func">ファンクションです。</param>
        protected void AddFunc<TResultItem>(string methodName, Func<TResultItem> func)
        {
            // With object argument slots only MethodName is read. The result Item is serialized as
            // TResultItem, which must match the client's Func result type.
            AddMethodInner(methodName, x => InvokeFunc<object, object, TResultItem>(x, (item, item2) => func()));
        }

        /// <summary>
        /// ファンクションを追加します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <typeparam name="TResultItem">メソッド結果アイテムの型です。</typeparam>
        /// <param name="methodName">メソッド名です。</param>
        /// <param name="func">ファンクションです。</param>
        protected void AddFunc<TArgsItem, TResultItem>(string methodName, Func<TArgsItem, TResultItem> func)
        {
            AddMethodInner(methodName, x => InvokeFunc<TArgsItem, object, TResultItem>(x, (item, item2) => func(item)));
        }

        /// <summary>
        /// ファンクションを追加します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <typeparam name="TArgsItem2">メソッド引数アイテム2の型です。</typeparam>
        /// <typeparam name="TResultItem">メソッド結果アイテムの型です。</typeparam>
        /// <param name="methodName">メソッド名です。</param>
        /// <param name="func">ファンクションです。</param>
        protected void AddFunc<TArgsItem, TArgsItem2, TResultItem>(string methodName, Func<TArgsItem, TArgsItem2, TResultItem> func)
        {
            AddMethodInner(methodName, x => InvokeFunc(x, func));
        }

        /// <summary>
        /// メソッドを追加する下請け処理です。
        /// </summary>
        /// <param name="methodName">メソッド名です。</param>
        /// <param name="func">引数の文字列を結果の文字列に変換します。</param>
        private void AddMethodInner(string methodName, Func<string, string> func)
        {
            // Indexer assignment, so registering a name again replaces the earlier handler instead
            // of throwing. Names are matched case-sensitively by the default string comparer.
            Methods[methodName] = func;
        }

        /// <summary>
        /// メソッドを呼び出します。
        /// </summary>
        /// <param name="methodName">メソッド名です。</param>
        /// <param name="argsStr">引数の文字列です。</param>
        /// <returns>結果の文字列を返します。</returns>
        private string Invoke(string methodName, string argsStr)
        {
            // Same Skin.Option and Skin.Log pattern as the client, passing the IsLoggingMethod
            // flag and the method name as the Skin.Log detail.
            return Skin.Option<string>(IsLoggingMethod(methodName),
                x => Skin.Log(this.Method(), methodName, x),
                () =>
                {
                    Func<string, string> method = Methods.ValueOrDefault(methodName);

                    // A name with no registration comes back as null and is rejected here, so the
                    // request ends with status 500.
                    if (method == null)
                    {
                        throw new Exception("不明なメソッド名です。" + methodName);
                    }

                    return method(argsStr);
                }
                );
        }

        /// <summary>
        /// アクションを呼び出します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <typeparam name="TArgsItem2">メソッド引数アイテム2の型です。</typeparam>
        /// <param name="argsStr">メソッド引数の文字列です。</param>
        /// <param name="action">アクションです。</param>
        /// <returns>メソッド結果の文字列を返します。</returns>
        private string InvokeAction<TArgsItem, TArgsItem2>(string argsStr, Action<TArgsItem, TArgsItem2> action)
        {
            var argsMethod = new RpcMethodArgs<TArgsItem, TArgsItem2>();
            // Re-parses the full request with this handler's types; item entries are read only for
            // slots whose type is not object.
            argsMethod.FromConfigString(argsStr);

            action(argsMethod.Item, argsMethod.Item2);

            // Actions answer with just the method name; Item is typed object, so no item entry is
            // written.
            var resultMethod = new RpcMethodResult<object>() { MethodName = argsMethod.MethodName };

            return resultMethod.ToConfigString();
        }

        /// <summary>
        /// ファンクションを呼び出します。
        /// </summary>
        /// <typeparam name="TArgsItem">メソッド引数アイテムの型です。</typeparam>
        /// <typeparam name="TArgsItem2">メソッド引数アイテム2の型です。</typeparam>
        /// <typeparam name="TResultItem">メソッド結果アイテムの型です。</typeparam>
        /// <param name="argsStr">メソッド引数の文字列です。</param>
        /// <param name="func">ファンクションです。</param>
        /// <returns>メソッド結果の文字列を返します。</returns>
        private string InvokeFunc<TArgsItem, TArgsItem2, TResultItem>(string argsStr, Func<TArgsItem, TArgsItem2, TResultItem> func)
        {
            var argsMethod = new RpcMethodArgs<TArgsItem, TArgsItem2>();
            argsMethod.FromConfigString(argsStr);

            TResultItem item = func(argsMethod.Item, argsMethod.Item2);

            // MethodName is echoed from the request; the client reads only Item.
            var resultMethod = new RpcMethodResult<TResultItem>() { MethodName = argsMethod.MethodName, Item = item };

            return resultMethod.ToConfigString();
        }

        /// <summary>
        /// 聴いている場合、真です。
        /// </summary>
        public bool IsListening
        {
            // Mirrors the listener, so it is false before Init and after Term.
            get { return Listener.IsListening; }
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
