/*
 * Hosts a modal WebView2 form for a logger setting page of one machine and device. Show builds the
 * form with fixed sizing. ShowHome loads the first base URL, with the mode, ids, login data and
 * optional major type in the query string. After a failed load of the first base,
 * OnDocumentCompleted retries once on the last one; otherwise it shows an error and closes. After
 * a successful load it reveals the browser and closes the form once a completion page is reached.
 */
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC.Plugin;
using GalleVio;
using System;
using System.Collections.Generic;
using System.ComponentModel.Design;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KomMicsWebView2.Properties;
using Ralvero.Common;
using Ralvero.Common.Data;
using Microsoft.Web.WebView2.Core;

namespace EvlaTix.KomMicsWebView2
{
	public class LoggerConfigWeb : WebBrowserFormSeqBase
	{
		internal WebBrowserForm Form { get; private set; }
		private string McId { get; }
		private LoggerSettingMode Mode { get; }
		private string DeviceId { get; }
		private List<string> Urls { get; }
		private string LoginId { get; }
		private string LoginKey { get; }
		private MachineMajorType? MajorType { get; }
		public IWebService Service { get; }

		public LoggerConfigWeb(string mcId, LoggerSettingMode mode, string deviceId, List<string> urls, string loginId, string loginKey, IWebService service, MachineMajorType? majorType = null)
		{
			this.McId = mcId;
			this.Mode = mode;
			this.DeviceId = deviceId;
			this.Urls = urls;
			this.LoginId = loginId;
			this.LoginKey = loginKey;
			this.MajorType = majorType;
			this.Service = service;
		}

		public override string MenuId => "3622975B-F35F-4256-B49E-C0EFA4952001";
		public override Icon Icon => Resources.Setting;

		public override bool CanOutputShortcutFile => false;

		public override bool DisableToolPanel => true;

		public override string TitleText => ResStr(1);
		public override string TitleTextJp => ResStrJp(1);

		private void SetWebFormProp(WebBrowserForm frm)
		{
			// A minimum height of zero leaves only the width of 1000 constrained.
			frm.MinimumSize = new Size(1000, 0);
			frm.Size = new Size(1200, 900);
			frm.MinimizeBox = false;
			frm.MaximizeBox = false;
			frm.StartPosition = FormStartPosition.CenterScreen;
			frm.ToolPanelVisible = false;
		}

		public void Show()
		{
			// Form is assigned before the dialog opens, so it is set while the page runs.
			this.Form = new WebBrowserForm(this)
			{
				ShowInTaskbar = false,
			};
			this.SetWebFormProp(this.Form);
			this.Form.ShowDialogAndDispose();
		}

		private string CreateUrl(string baseUrl)
		{
			var isExisting = LoggerSettingModeMixIn.IsExistingDevice(Mode) && LoggerSettingModeMixIn.IsExistingMachine(Mode);
			// The language code follows baseUrl directly. navigationVisible is True only when the
			// mode counts as both existing device and existing machine. LoginKey is sent as the
			// hex string of its encoded bytes.
			var url = $"{baseUrl}{ResString.Language}?Mode={Mode.ToInt()}&DeviceId={DeviceId}&McId={McId}&LoginId={LoginId}&LoginKey={LoginKey.EncodeToBytes().ToHexStr()}&navigationVisible={isExisting}";
			if (MajorType.HasValue)
			{
				url += $"&MajorType={MajorType.Value.ToInt()}";
			}
			return url;
		}

		public override void ShowHome()
		{
			var firstUrl = Urls.FirstOrDefault("");
			var url = CreateUrl(firstUrl);
			this.Navigate(url);
		}

		public override void OnDocumentCompleted(CoreWebView2NavigationCompletedEventArgs e)
		{
			if (!e.IsSuccess)
			{
				Program.AddLog(this.Method(nameof(OnDocumentCompleted)), new { e.IsSuccess, e.WebErrorStatus }.GetDump(), false);
				// An aborted connection is only logged, with no fallback and no message.
				if (e.WebErrorStatus == CoreWebView2WebErrorStatus.ConnectionAborted)
				{
					return;
				}
				// The retry goes to the last base URL, so a failure there no longer matches the
				// first base and reaches the message branch, unless the last base contains the
				// first.
				if (this.Urls.Count >= 2 && this.Url.ToString().ContainsIgnoreCase(Urls.FirstOrDefault("")))
				{
					var url = CreateUrl(Urls.LastOrDefault(""));
					this.Navigate(url);
				}
				else
				{
					// The message and Close are marshalled onto the form's thread through Invoke.
					Skin.Async(() =>
					{
						return this.WebForm.Invoke(new System.Action(() =>
						{
							MsgBox.Show(ResStr(2));
							this.WebForm.Close();
						}));
					});
				}
			}
			else
			{
				if (this.IsConfigCompleteUrl(this.Url.AbsoluteUri))
				{
					AsyncWork.StartNow(() =>
					{
						this.WebForm.InvokeIfRequired(() =>
						{
							this.WebForm.Close();
						});
					});
				}
				// Every successful navigation, including the completion page, makes the browser
				// visible.
				this.WebBrowserVisible = true;
			}
		}

		/// <summary>
		/// 登録完了画面を通ったかどうかを判断するためのメソッド。
		/// </summary>
		private bool IsConfigCompleteUrl(string url)
		{
			if (url.ContainsIgnoreCase("/Complete"))
			{
				return true;
			}
			// /Result counts as completion only under the same existing-device and
			// existing-machine condition that sets navigationVisible.
			if (LoggerSettingModeMixIn.IsExistingDevice(this.Mode)
				&& LoggerSettingModeMixIn.IsExistingMachine(this.Mode)
				&& url.ContainsIgnoreCase("/Result"))
			{
				return true;
			}
			return false;
		}

		public override object ScriptingObject => new ScriptingObject(this);

		private static string ResStr(int no) { return Program.ResStr.Get("LoggerConfigWebSeq", no); }
		private static string ResStrJp(int no) { return Program.ResStr.Get("LoggerConfigWebSeq", no, "JP"); }
	}
}
