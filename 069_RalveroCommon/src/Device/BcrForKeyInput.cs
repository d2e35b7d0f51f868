/*
 * Reads barcodes from a scanner that types like a keyboard, by watching each key press through
 * KeyboardHook. A Prefix character opens a read, the following characters build up in Id, and a
 * Suffix character closes the read. On close, OnReadComplete is raised on a background task after
 * ReadEndWaitTime. EnteredStopwatch is both the "read in progress" flag and the timer between
 * keys, and the hook's KeyInputDisabled follows it. Init must run before any keys are handled, and
 * Term detaches the handler.
 */
using Ralvero.Common.Data;
using System;
using System.Diagnostics;

namespace Ralvero.Common.Device
{
	/// <summary>
	/// キーボードエミュレーションモードタイプのバーコードリーダ。
	/// </summary>
	public class BcrForKeyInput : BcrBase
	{
		private KeyboardHook KeyboardHook { get; } = new KeyboardHook();

		/// <summary>
		/// Characters collected since the last Prefix. They are cleared on start, completion,
		/// timeout and overflow.
		/// </summary>
		private string Id { get; set; } = "";

		/// <summary>
		/// 経過時間 例:2文字目のスキャンした瞬間は前回のスキャンからの経過時間となる
		/// </summary>
		private Stopwatch EnteredStopwatch { get; } = new Stopwatch();

		/// <summary>
		/// IDの文字数制限
		/// </summary>
		public int MaxLength { get; set; } = 50;

		/// <summary>
		/// プレフィックス (切替可能) デフォルト:STX
		/// </summary>
		public char Prefix { get; set; } = '\u0002';

		/// <summary>
		/// サフィックス (切替可能) デフォルト:Return(CR)
		/// </summary>
		public char Suffix { get; set; } = '\r';

		/// <summary>
		/// CTRLキーを上位ワードから配置しても対応可能にするか。
		/// </summary>
		public bool CtrlKeySupport { get; set; } = false;

		/// <summary>
		/// Started when a Ctrl key arrives. If the next key comes within 2 seconds, it is turned
		/// into a control character.
		/// </summary>
		private Stopwatch CtrlSw { get; } = new Stopwatch();

		/// <summary>
		/// Shiftキーを上位ワードに配置している時に対応可能にするか。
		/// </summary>
		public bool ShiftKeySupport { get; set; } = false;

		/// <summary>
		/// Shiftキーを無視して読み取るか。
		/// </summary>
		public bool ShiftKeyDelete { get; set; } = false;

		/// <summary>
		/// Started when a Shift key arrives and ShiftKeySupport is on. The next key within 2
		/// seconds is decoded as shifted.
		/// </summary>
		private Stopwatch ShiftSw { get; } = new Stopwatch();

		/// <summary>
		/// 読み取り終了後、完了通知までの待ち時間。
		/// </summary>
		public TimeSpan ReadEndWaitTime { get; set; } = DoubleMixIn.Sec(0.5);

		/// <summary>
		/// 詳しいログを出すか。
		/// </summary>
		public bool DetailLog { get; set; } = false;

		/// <summary>
		/// 初期化を行います。
		/// </summary>
		public override bool Init()
		{
			return Skin.ExceptionResult(() =>
			{
				Skin.Log(Name, "Init", () =>
				{
					Id = "";
					EnteredStopwatch.Reset();
					// Removing the handler before adding it keeps a repeated Init from subscribing
					// twice, which would add each character twice.
					KeyboardHook.KeyDown -= KeyboardHook_KeyDown;
					KeyboardHook.KeyDown += KeyboardHook_KeyDown;
					KeyboardHook.Start();
					// EnteredStopwatch was just reset, so this turns key blocking off.
					RefreshKeyInputDisabled();
				});
			});
		}

		/// <summary>
		/// 終了処理を行います。
		/// </summary>
		public override bool Term()
		{
			return Skin.ExceptionResult(() =>
			{
				Skin.Log(Name, "Term", () =>
				{
					KeyboardHook.Stop();
					KeyboardHook.KeyDown -= KeyboardHook_KeyDown;
				});
			});
		}

		/// <summary>
		/// 読み取り開始をイベント通知します。
		/// </summary>
		public event EventHandler<EventArgs> ReadStart = (_s, _e) => { };

		// IDの読み取りを行います。実装なしのため常にfalseを返します。
		protected override bool ReadInner(out string id)
		{
			id = "";
			return false;
		}

		private void KeyboardHook_KeyDown(object sender, HookKeyEventArg e)
		{
			//2秒たったら中止
			if (EnteredStopwatch.IsRunning)
			{
				//経過時間判定
				if (EnteredStopwatch.Elapsed > IntMixIn.Sec(2))
				{
					// More than 2 seconds passed since the last accepted key, so the partial Id is
					// dropped before this key is handled. This key can then start a new read.
					Id = "";
					EnteredStopwatch.Reset();
					RefreshKeyInputDisabled();
				}
			}

			//Ctrlの上位ワードでの送信対応
			if (CtrlKeySupport && KeysMixIn.IsControl(e.Key))
			{
				//Sw開始
				CtrlSw.Restart();
				// The Ctrl press itself is used up here and never added to Id.
				return;
			}
			//Shiftの上位ワードでの送信対応
			if (ShiftKeySupport || ShiftKeyDelete)
			{
				if (KeysMixIn.IsShift(e.Key))
				{
					//Sw開始
					if (ShiftKeySupport)
					{
						ShiftSw.Restart();
					}
					// Shift presses are dropped whenever either option is on. With only
					// ShiftKeyDelete on, the next key keeps its own KeyChar.
					return;
				}
			}

			//1byteは大文字なので-64する
			var keyChar = e.KeyChar;
			var ctrlDown = false;
			var shiftDown = false;
			if (CtrlSw.IsRunning && CtrlSw.Elapsed < IntMixIn.Sec(2))
			{
				ctrlDown = true;

				Skin.ExceptionIgnore(() =>
				{
					// Maps the key code to a control character. KeyCode 66 (Keys.B) gives 66 - 64
					// = 2, which is the default Prefix STX.
					var v = (ushort)(e.KeyCode - 64);
					keyChar = (char)v;
					return (char)v;
				});
				// One Ctrl press affects only the next key.
				CtrlSw.Reset();
			}
			else
			{
				if (ShiftKeySupport)
				{
					shiftDown = ShiftSw.IsRunning && ShiftSw.Elapsed < IntMixIn.Sec(2);
					// Builds the character again from the key code and the remembered Shift state,
					// instead of using the hook's KeyChar.
					keyChar = new HookKeyEventArg(e.KeyCode, shiftDown).KeyChar;
					ShiftSw.Reset();
				}
			}

			if (keyChar == Prefix)
			{
				AddLog("ReadStart", false);
				//開始指示を送信
				if (!EnteredStopwatch.IsRunning)
				{
					// Id is cleared and ReadStart is raised only when no read is running. A Prefix
					// in the middle of a read keeps the characters already collected and only
					// restarts the timer.
					Id = "";
					//外部でデータを送信開始
					ReadStart(this, EventArgs.Empty);
				}

				EnteredStopwatch.Restart();
				RefreshKeyInputDisabled();
				return;
			}

			//開始指示を受けていない場合は次
			if (!EnteredStopwatch.IsRunning)
			{
				return;
			}

			// Each accepted key restarts the 2-second window.
			EnteredStopwatch.Restart();
			RefreshKeyInputDisabled();

			if (keyChar == Suffix)
			{
				AddLog("ReadEnd " + Id, false);

				// Copied because Id is cleared below, before the background task runs.
				var completeId = Id;

				//中でSleepしているので、asyncで完全完了させる
				Skin.Async(new Action(() =>
				{
					ReadEndWaitTime.Sleep();
					OnReadComplete(completeId);
				}));

				Id = "";
				EnteredStopwatch.Reset();
				// Key blocking is switched off 0.2 s later on a background task, not at once.
				DelayAndRefreshKeyInputDisabled();
				return;
			}
			Id += keyChar;

			if (DetailLog)
			{
				AddLog("Add " + new { keyChar, e.KeyCode, ctrlDown, shiftDown }.GetDump(), false);
			}

			// With MaxLength 50, the 51st character throws away the whole read without raising
			// completion.
			if (Id.Length > MaxLength)
			{
				Id = "";
				EnteredStopwatch.Reset();
				DelayAndRefreshKeyInputDisabled();
			}
		}

		/// <summary>
		/// スキャンしたキーのキー入力無効を遅延させてから更新します。
		/// </summary>
		private void DelayAndRefreshKeyInputDisabled()
		{
			Skin.Async(new Action(() =>
			{
				DoubleMixIn.Sec(0.2).Sleep();
				RefreshKeyInputDisabled();
			}));
		}

		private void RefreshKeyInputDisabled()
		{
			//システムで動作しているキーボードのフックを無効にする
			KeyboardHook.KeyInputDisabled = EnteredStopwatch.IsRunning;
		}

		public void SendKeysForDebug(string keys)
		{
			// Sends Prefix, then the text, then Suffix as emulated key clicks, in the order a
			// scanner would.
			InputEmulator.ClickKey((short)Prefix);
			InputEmulator.ClickKeys(keys);
			InputEmulator.ClickKey((short)Suffix);
		}
	}
}
