//==================================================
// Pipe.LibPipeApp.cs
//
//	Pipe アプリケーションクラス
//
// 2016/02/20	共通化に対応。
// 2016/12/01
//==================================================
using System;
using System.Diagnostics.CodeAnalysis;
using System.Reflection;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.Err;
using Ralvero.Common.UI;
using GalleVio.Resources;

namespace GalleVio
{
    /// <summary>
    /// Application-wide static entry point. It holds the shared resource strings and the database
    /// "null" date, and forwards logging to Log and exception throwing to Common.
    /// </summary>
    public static class PipeApp
    {
        //--------------------------------------------------
        // リソース
        static public ResString ResStr { get; }=
            new ResString(CommonResString.ResourceManager);

        //--------------------------------------------------
        // DB上でnull的扱いをする値
        public static DateTimeOffset DbDefaultDateTimeOffset { get { return new DateTimeOffset(2000, 1, 1, 0, 0, 0, TimeSpan.Zero); } }

        // 最後のエラーメッセージ
        public static string LastErrMsg { get { return Common.FullMsg; } }

        /// <summary>
        /// ログ出力
        /// </summary>
        /// <param name="msg"></param>
        /// <param name="err"></param>
        public static void AddLog(string msg, bool err = false)
        {
            // Each AddLog overload passes its arguments straight to the matching Log.Add overload.
            // err defaults to false, so plain calls log as normal entries.
            Log.Add(msg, err);
        }
        /// <summary>
        /// ログ出力 分類付き
        /// </summary>
        /// <param name="category"></param>
        /// <param name="msg"></param>
        public static void AddLog(string category, string msg, bool err = false)
        {
            Log.Add(category, msg, err);
        }
        /// <summary>
        /// ログ出力 メソッド付き
        /// </summary>
        /// <param name="method"></param>
        /// <param name="msg"></param>
        /// <param name="err"></param>
        public static void AddLog(MethodBase method, string msg, bool err = false)
        {
            Log.Add(method, msg, err);
        }
        /// <summary>
        /// ログ出力 メソッド情報付き
        /// </summary>
        /// <param name="method"></param>
        /// <param name="msg"></param>
        /// <param name="err"></param>
        public static void AddLog(MethodInfoLite method, string msg, bool err = false)
        {
            Log.Add(method, msg, err);
        }
        /// <summary>
        /// キャンセル例外
        /// </summary>
        [DoesNotReturn]
        public static void ThrowCancel()
        {
            // DoesNotReturn tells the compiler's nullable flow analysis that nothing after this
            // call runs; that holds only while Common.ThrowCancel always throws.
            Common.ThrowCancel();
        }
        /// <summary>
        /// 一般例外
        /// </summary>
        [DoesNotReturn]
        public static void ThrowException()
        {
            // The same DoesNotReturn contract applies to each ThrowException overload, which
            // forwards to its Common counterpart.
            Common.ThrowException();
        }
        /// <summary>
        /// 一般例外
        /// </summary>
        [DoesNotReturn]
        public static void ThrowException(string msg)
        {
            Common.ThrowException(msg);
        }
        /// <summary>
        /// 元の例外をラッピングする一般例外
        /// </summary>
        [DoesNotReturn]
        public static void ThrowException(Exception ex, string msg = "")
        {
            Common.ThrowException(ex, msg);
        }
        /// <summary>
        /// 一般例外 分類付き
        /// これを使って catch を行うこと
        /// </summary>
        [DoesNotReturn]
        public static void ThrowException(string category, string msg)
        {
            Common.ThrowException(category, msg);
        }
        /// <summary>
        /// 独自のフォントを強制させる
        /// 宣言時に static constructor から呼出します。（１回だけ実行させるための処理です。）
        /// </summary>
        public static void InitForcedFont()
        {
            //デフォルトのフォントはMeiryo UI
            ControlMixIn.ForcedFontName = "Meiryo UI";
            //TChartのフォントも強制フォントに変更可能にする
            ControlMixIn.CanChangeTChartFontNameToForced = true;

            //デフォルトのフォントで高さを調べて設定
            int oldSize = 18;
            // The measuring font is 9 points in the forced font and sits in a using block, so it
            // is disposed as soon as the measurement is taken.
            int preferredHeight;
            using (var measureFont = new System.Drawing.Font(ControlMixIn.ForcedFontName, 9))
            {
                preferredHeight = measureFont.PreferredHeight("ABC");
            }
            // The rate is 18 divided by the measured height, times 0.8, rounded with Round(2). For
            // example, a height of 15 gives 18/15 = 1.2, and 1.2 × 0.8 = 0.96.
            ControlMixIn.ForcedFontSizeRate = (oldSize / (float)preferredHeight * 0.8f).Round(2);
        }
        /// <summary>
        /// Constant application name; the getter returns the same literal on every call.
        /// </summary>
        static public string Name { get { return "SELSAREN-MICS"; } }
    }
}
