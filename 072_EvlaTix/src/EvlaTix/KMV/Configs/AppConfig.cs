/*
 * Holds the viewer's application settings and the user's personal details, and saves them to and
 * loads them from an INI source through an IniFlow. The Flow property builds that IniFlow anew on
 * each access. It registers a paired read and write step for most scalar values, then a mapped
 * property, a list and a child config. ReadInner and WriteInner only delegate to it. Validate
 * brings the values into shape afterwards, ValidateHistory narrows the ID history first, and
 * ValidateAll and SetPasswd apply the rules for user input and password storage.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Text.RegularExpressions;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Configs;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMVL;
using GalleVio;

namespace EvlaTix.KMV.Configs
{
	/// <summary>
	/// 	アプリケーション設定情報を管理するクラス。
	/// </summary>
	[System.ComponentModel.TypeConverter(typeof (CommentPropertyConverter))]
	public class AppConfig : ConfigBase, IPersonalInfo, IViewerAppConfig
	{
		/// <summary>
		/// 	ソフトキーボードを自動表示するかどうか。
		/// </summary>
		public bool EnableAutoDisplaySoftKey { get; set; }

		/// <summary>
		/// 	グラフを自動更新する間隔（単位：秒）
		/// </summary>
		public double GraphUpdateSpan { get; set; }

		/// <summary>
		/// 	Web APIの設定。
		/// </summary>
		public WebApiConfig WebApi { get; set; }

		/// <summary>
		/// 	最終ログインID。
		/// </summary>
		public string LastLoginId { get; set; }

		/// <summary>
		/// 	最終接続先。
		/// </summary>
		public ServerTarget LastTarget { get; set; }

		/// <summary>
		/// 	最終パスワード。
		/// </summary>
		public string LastPasswd { get; set; }

		/// <summary>
		/// 	言語。
		/// </summary>
		public string Language { get; set; }

		/// <summary>
		/// 	廃棄済みの機械を表示できるかどうか。
		/// </summary>
		public bool CanShowDisposalMachine { get; set; }

		/// <summary>
		/// 	役職名。
		/// </summary>
		public string Place { get; set; } = "";

		/// <summary>
		/// 	課部名。
		/// </summary>
		public string Department { get; set; } = "";

		/// <summary>
		/// 	グループ名。
		/// </summary>
		public string Group { get; set; } = "";

		/// <summary>
		/// 	ユーザー氏名。
		/// </summary>
		public string PersonalName { get; set; } = "";

		/// <summary>
		/// 暗号化したユーザー認証情報。
		/// </summary>
		public string EncryptedPcAuthenticationInfo { get; set; } = "";

		/// <summary>
		/// 	会社名。
		/// </summary>
		public string CompanyName { get; set; } = "";

		/// <summary>
		/// 	社員会社名。
		/// </summary>
		public string UserCompanyName { get; set; } = "";

		/// <summary>
		/// 	会社区分情報。
		/// </summary>
		public string Division { get; set; } = "";

		/// <summary>
		/// 	ユーザーのメールアドレス。
		/// </summary>
		public string UserMailAddress { get; set; } = "";

		/// <summary>
		/// 	使用したIDの履歴。
		/// </summary>
		public List<string> UsageHistory { get; } = new List<string>();

		/// <summary>
		/// 	プロキシ設定。
		/// </summary>
		public ProxyConfig Proxy { get; set; } = new ProxyConfig();

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public AppConfig()
		{
			// Created before anything else because the read and write steps call WebApi.Read and
			// WebApi.Write on this instance without a null check.
			WebApi = new WebApiConfig();
			Clear();
		}

		public string UserMailAddressLocalPart => IPersonalInfoMixIn.UserMailAddressLocalPart(this);

		public string UserMailAddressDomain => IPersonalInfoMixIn.UserMailAddressDomain(this);

		#region IReadWrite 実装

		private static string ResStr(int no)
		{
			return Program.ResStr.Get("AppConfig", no);
		}

		/// <summary>
		/// A new range of 1 to 3600 seconds is built on each access, and Validate passes
		/// GraphUpdateSpan through its ValidateValue.
		/// </summary>
		public Range<double> GraphUpdateSpanRange => new Range<double>(1, 3600);

		/// <summary>
		/// Each access builds a fresh flow, so the steps below see only the ini that Flow.Read or
		/// Flow.Write hands them through ret.Ini at call time.
		/// </summary>
		private IniFlow<AppConfig> Flow
		{
			get
			{
				var ret = new IniFlow<AppConfig>(this);
				ret.AddRead(() =>
				{
					var ini = ret.Ini;

					EnableAutoDisplaySoftKey = ini.GetValue("EnableAutoDisplaySoftKey", false);
					WebApi.Read(ini);
					// A missing key gives 300 seconds, which lies inside GraphUpdateSpanRange.
					GraphUpdateSpan = ini.GetValue("GraphUpdateSpan", 300.0);

					LastLoginId = ini.GetValue("LastLoginId", "");
					// Decrypto is applied only to a non-empty value, so a missing key leaves an
					// empty ID instead of decoding the empty default.
					if (LastLoginId.IsNullOrEmpty().Not())
					{
						LastLoginId = LastLoginId.Decrypto();
					}
					LastPasswd = ini.GetValue("LastsPasswd", "");
					if (LastPasswd.IsNullOrEmpty().Not())
					{
						LastPasswd = LastPasswd.Decrypto();
					}
					// A missing or unreadable entry falls back to ServerTarget.Manufacturing, the
					// one target for which SetPasswd always keeps the password.
					LastTarget = ini.GetValue("LastTarget", ServerTarget.Manufacturing);
					Language = ini.GetValue("Language", AnyClass.DefaultLanguage);
					Place = ini.GetValue("Place", "");
					Department = ini.GetValue("Department", "");
					Group = ini.GetValue("Group", "");
					PersonalName = ini.GetValue("PersonalName", "");
					EncryptedPcAuthenticationInfo = ini.GetValue("EncryptedPcAuthenticationInfo", "");
					CompanyName = ini.GetValue("CompanyName", "");
					UserCompanyName = ini.GetValue("UserCompanyName", "");
					Division = ini.GetValue("Division", "");
					UserMailAddress = ini.GetValue("UserMailAddress", "");
				});
				ret.AddWrite(() =>
				{
					var ini = ret.Ini;

					ini.SetValue("EnableAutoDisplaySoftKey", EnableAutoDisplaySoftKey);
					// Receives the same all flag that was passed to WriteInner, unlike the scalar
					// values here, which are always written.
					WebApi.Write(ini, ret.All);
					ini.SetValue("GraphUpdateSpan", GraphUpdateSpan);

					// Encrypto runs even on empty values, while the read step skips Decrypto for
					// empty ones, so an empty stored value reads back as empty.
					ini.SetValue("LastLoginId", LastLoginId.Encrypto());
					ini.SetValue("LastsPasswd", LastPasswd.Encrypto());
					ini.SetValue("LastTarget", LastTarget);
					ini.SetValue("Language", Language);
					ini.SetValue("Place", Place);
					ini.SetValue("Department", Department);
					ini.SetValue("Group", Group);
					ini.SetValue("PersonalName", PersonalName);
					ini.SetValue("EncryptedPcAuthenticationInfo", EncryptedPcAuthenticationInfo);
					ini.SetValue("CompanyName", CompanyName);
					ini.SetValue("UserCompanyName", UserCompanyName);
					ini.SetValue("Division", Division);
					ini.SetValue("UserMailAddress", UserMailAddress);
				});

				// Mapped by property expression with a default of false, outside the read and
				// write closures above.
				ret.Add(x => x.CanShowDisposalMachine, false);
				ret.AddList(UsageHistory, "UsageHistory");
				ret.AddChildConfig(Proxy, "Proxy");

				return ret;
			}
		}

        protected override bool ReadInner(IniBase ini)
		{
			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}

		#endregion

		#region IConfig 実装

		public override void Validate()
		{
			// Order matters: the span is validated first, then the personal info is trimmed, then
			// duplicates are dropped from the history before it is cut.
			GraphUpdateSpan = GraphUpdateSpanRange.ValidateValue(GraphUpdateSpan);
			this.TrimAllInfo();
			UsageHistory.Initialize(UsageHistory.Distinct());
			// Example: 13 IDs with 3 duplicates become 10 after Distinct and are not resized,
			// while 12 distinct IDs are cut to 10 by Resize.
			if (UsageHistory.Count > 10)
			{
				UsageHistory.Resize(10);
			}
		}

		/// <summary>
		/// 	表示中の機種情報にない機種情報がないか確認し、存在していたら削除する。
		/// </summary>
		/// <param name = "allIds">利用可能な機械番号。</param>
		public void ValidateHistory(ICollection<string> allIds)
		{
			// Keeps the history order and drops every ID that allIds does not contain, and
			// Validate then deduplicates and caps the result.
			var newList = UsageHistory.Where(x => allIds.Contains(x)).ToList();
			UsageHistory.Initialize(newList);
			Validate();
		}

		/// <summary>
		/// デフォルトの設定ファイルパス。
		/// </summary>
		protected override string DefaultFilePath => "";

		#endregion

		#region IViewerAppConfig 実装

		/// <summary>
		/// 	ユーザー登録時の入力情報を矯正する。
		/// </summary>
		public void ValidateAll()
		{
			((IPersonalInfo) this).ValidateAll();
			// An invalid address throws through Program.ThrowException, with a message listing
			// each authorized domain on its own line.
			if (MailAddressHelper.MailAddressIsValid(UserMailAddress, Program.AuthorizedDomainList).Not())
			{
				Program.ThrowException(
					string.Format(ResStr(1), Program.AuthorizedDomainList.JoinStr("\n")));
			}
		}

		/// <summary>
		/// 	パスワードをセットする。
		/// </summary>
		/// <param name = "passwd">パスワード。</param>
		public void SetPasswd(string passwd)
		{
			// パスワードを保存する。
			LastPasswd = passwd;
			// 既定の接続先以外でIP制限をかけていない場合は、パスワードを保存しない。
			if (LastTarget != ServerTarget.Manufacturing &&
				Program.Service.ServerInfo.IpAddressCheckEnabled.Not())
			{
				// Clears the password only after it has been assigned, so for such targets nothing
				// but an empty string reaches the write step.
				LastPasswd = "";
			}
		}

		#endregion
	}
}
