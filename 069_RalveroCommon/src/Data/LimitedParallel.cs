using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// <para>LINQで並列処理させる機能。<see cref="MaxDegreeOfParallelism"/> プロパティで、最大並列数を変更出来ます。</para>
	/// <para>その他の機能は、.NET標準のものを使います。</para>
	/// </summary>
	public static class LimitedParallel
	{
		/// <summary>
		/// 外部系で使用される、最大並列処理スレッド数。
		/// </summary>
		public static int MaxDegreeOfParallelism
		{
			get { return LimitedParallel.ParallelOptions.MaxDegreeOfParallelism; }
			// This changes a single shared options object, so it affects every caller in the
			// process, including loops that are already running.
			set {  LimitedParallel.ParallelOptions.MaxDegreeOfParallelism = value; }
		}

		/// <summary>
		/// The default is 8 parallel workers.
		/// </summary>
		private static ParallelOptions ParallelOptions { get; } = new ParallelOptions() { MaxDegreeOfParallelism = 8 };

		/// <summary>
		/// IEnumerable&lt;TSource&gt;を並列処理する
		/// </summary>
		/// <typeparam name="TSource">コレクションの要素に含まれる型</typeparam>
		/// <param name="source">処理の対象となるコレクション</param>
		/// <param name="body">処理。パラメータは、TSource</param>
		/// <returns></returns>
		public static ParallelLoopResult ForEach<TSource>(IEnumerable<TSource> source, Action<TSource> body)
		{
			return System.Threading.Tasks.Parallel.ForEach(source, ParallelOptions, body);
		}

		/// <summary>
		/// IEnumerable&lt;TSource&gt;を並列処理する
		/// </summary>
		/// <typeparam name="TSource">コレクションの要素に含まれる型</typeparam>
		/// <param name="source">処理の対象となるコレクション</param>
		/// <param name="body">処理。パラメータは、item、loopState、index</param>
		/// <returns></returns>
		public static ParallelLoopResult ForEach<TSource>(IEnumerable<TSource> source, Action<TSource, ParallelLoopState, long> body)
		{
			return System.Threading.Tasks.Parallel.ForEach(source, ParallelOptions, body);
		}

		/// <summary>
		/// 並列処理で、ループ処理
		/// </summary>
		/// <param name="fromInclusive">開始値</param>
		/// <param name="toExclusive">終末値</param>
		/// <param name="body">処理。パラメータは、i。</param>
		/// <returns></returns>
		public static ParallelLoopResult For(int fromInclusive, int toExclusive, Action<int> body)
		{
			return System.Threading.Tasks.Parallel.For(fromInclusive, toExclusive, ParallelOptions, body);
		}

		/// <summary>
		/// 引数で渡されたシーケンスをLimitedParallelクラスの<see cref="MaxDegreeOfParallelism"/>の値で、並列処理であることを示した上でLINQの処理を行う。
		/// </summary>
		/// <typeparam name="TSource">渡されるシーケンスの要素の型</typeparam>
		/// <param name="source">LINQの処理が行われるシーケンス</param>
		/// <returns>戻り値は、並列処理であることを示した上で、LINQの処理を行うアルゴリズム</returns>
		public static ParallelQuery<TSource> AsLimitedParallel<TSource>(this IEnumerable<TSource> source)
		{
			// The degree is read once, when the query is built.
			return System.Linq.ParallelEnumerable.AsParallel(source).WithDegreeOfParallelism(MaxDegreeOfParallelism);
		}
	}
}
