/*
 * Progress state that long-running work updates: a message, a value used in normal style, and a
 * bar style that starts as marquee. The cancelable variant answers CancellationPending by calling
 * a supplied delegate on every read, so it reports the source's current state.
 */
using System;
using System.ComponentModel;
using Ralvero.Common.UI;

namespace Ralvero.Common.Data {
	public class SkinProgressArgs {
		/// <summary>
		/// 表示するメッセージ
		/// </summary>
		public string Message { get; set; }
		/// <summary>
		/// Styleがノーマルの時の進捗
		/// </summary>
		public double Value { get; set; }
		/// <summary>
		/// マーキー表示にするか、ノーマルにするか
		/// </summary>
		public ProgressFormBarStyle BarStyle { get; set; } = ProgressFormBarStyle.Marquee;
		/// <summary>
		/// The constructor is internal, so only this assembly can create instances.
		/// </summary>
		internal SkinProgressArgs() { }
	}
	public class SkinCancelableProgressArgs:SkinProgressArgs, ICancellationPending {
		/// <summary>
		/// キャンセルが要求されているか評価するメソッド
		/// </summary>
		private Func<bool> GetCancellationPendingFunc { get; }
		/// <summary>
		/// The delegate is stored unchecked, and both pending properties invoke it.
		/// </summary>
		internal SkinCancelableProgressArgs( Func<bool> getCancellationPendingFunc ) {
			GetCancellationPendingFunc = getCancellationPendingFunc;
		}
		/// <summary>
		/// 互換性のため
		/// </summary>
		[EditorBrowsable( EditorBrowsableState.Never )]
		public bool cancellationPending => GetCancellationPendingFunc.Invoke();
		/// <summary>
		/// キャンセルが要求されているか
		/// </summary>
		public bool CancellationPending => GetCancellationPendingFunc.Invoke();
	}
}
