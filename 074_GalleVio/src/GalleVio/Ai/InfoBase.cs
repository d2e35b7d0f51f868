using Ralvero.Common.Data;
using GalleVio.AzureDb;
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace GalleVio.Ai
{
	/// <summary>
	/// 情報基本クラス
	/// </summary>
	public abstract class InfoBase : ConfigBase
	{
		#region プロパティー
		/// <summary>
		/// 表示名
		/// </summary>
		public string DisplayName { get; set; } = "";

		/// <summary>
		/// 名称
		/// </summary>
		public string Name { get; set; } = "";

		/// <summary>
		/// 結果選択リストのNo
		/// </summary>
		public int No { get; set; }

		/// <summary>
		/// ID                                                                                    
		/// </summary>
		public string Id { get; set; } = "";

		/// <summary>
		/// 　作成日時
		/// </summary>
		public DateTimeOffset CreateDate { get; set; }

		/// <summary>
		/// ユーザー情報
		/// </summary>
		public PersonalInfo User { get; set; } = new PersonalInfo();

		/// <summary>
		/// 　機種情報
		/// </summary>
		public ModelMcInfo Mc { get; set; } = new ModelMcInfo();

		/// <summary>
		/// 　工程情報
		/// </summary>
		public PipeProcessInfo ProcessInfo { get; set; } = new PipeProcessInfo();

		/// <summary>
		/// ツール番号
		/// </summary>
		public int ToolNo { get; set; } = ToolHelper.InvalidNo;

		/// <summary>
		/// 　ツール名称
		/// </summary>
		public string ToolName { get; set; } = "";

		/// <summary>
		/// 計測単位(試し切り番号) (-1は無効)
		/// </summary>
		public int LogNo { get; set; } = -1;

		/// <summary>
		/// AI検索設定(バイト配列版)
		/// </summary>
		public byte[] SearchConfigBytes { get; set; } = new byte[0];

		/// <summary>
		/// AI学習設定(バイト配列版)
		/// </summary>
		[XmlIgnore]
		[IgnoreDataMember]
		[NonDb]
		byte[] _LearningConfigBytes { get; set; } = new byte[0];

		/// <summary>
		/// 自動作成かどうか
		/// </summary>
		public bool IsAutoCreated { get; set; }

		/// <summary>
		/// 自動再作成かどうか
		/// </summary>
		public bool IsAutoRecreated => RecreateOriginalDisplayName.IsNotEmpty();

		/// <summary>
		/// 自動再作成対象の元情報表示用名称
		/// </summary>
		public string RecreateOriginalDisplayName { get; set; } = "";

		/// <summary>
		/// 例外学習を遅延させるか
		/// </summary>
		public bool? ExcludeDelay { get; set; }

		/// <summary>
		/// 学習設定
		/// </summary>
		[XmlIgnore]
		[IgnoreDataMember]
		[NonDb]
		LearningConfig _LearningConfig { get; set; } = null;

		/// <summary>
		/// あきらめて再作成を開始した日時
		/// </summary>
		public DateTimeOffset RecreateDate { get; set; }
		#endregion

		#region AzureBlob向け（パス先に関係なく衝突しない「辞書型Ini」利用)
		/// <summary>
		/// Settings are stored through an SQLite-backed ini, which keeps keys distinct whatever
		/// path is used.
		/// </summary>
		protected override IniBase CreateIni(string path) => new IniOnSQLite(path);
		#endregion

		#region インターフェース
		/// <summary>
		/// 学習設定バイト配列
		/// </summary>
		public byte[] LearningConfigBytes
		{
			get
			{
				return _LearningConfigBytes;
			}
			set
			{
				// The cached parsed config is cleared first so that GetLearningConfig parses the
				// new bytes on its next call instead of returning the old object.
				_LearningConfig = null;
				_LearningConfigBytes = value;
			}
		}

		/// <summary>
		/// 学習キー情報
		/// </summary>
		public LearningResultKey Key
		{
			get
			{
				// Returns a new struct each time, so changing its fields does not change this
				// object. Assign Key back to apply changes.
				return new LearningResultKey(Name, No, Id);
			}
			set
			{
				Name = value.Name;
				No = value.No;
				Id = value.Id;
			}
		}

		/// <summary>
		/// ツール番号文字列
		/// </summary>
		public string ToolNoStr => ToolNoValid ? ToolNo + "" : "";

		/// <summary>
		/// ツールを含むテキスト
		/// </summary>
		public string ToolText => ToolNoValid ? ToolNoStr + ":" + ToolName : "";

		/// <summary>
		/// ツールNoが有効
		/// </summary>
		public bool ToolNoValid => ToolNo != ToolHelper.InvalidNo;

		/// <summary>
		/// 計測単位(試し切り番号)
		/// </summary>
		public string LogNoStr => LogNoValid ? LogNo + "" : "";

		/// <summary>
		/// 計測単位(試し切り番号)が有効
		/// </summary>
		public bool LogNoValid => LogNo != -1;

		/// <summary>
		/// 表示名を取得する
		/// </summary>
		/// <returns>表示名</returns>
		public string GetDisplayName()
		{
			// An empty DisplayName falls back to Name and No, e.g. "Cut" and 3 give "Cut_3".
			if (DisplayName.IsNullOrEmpty())
			{
				return $"{Name}_{No}";
			}
			else
			{
				return DisplayName;
			}
		}

		/// <summary>
		/// プログラム名
		/// </summary>
		public string PrgName
		{
			get
			{
				// ProcessInfo must not be null; these accessors pass straight through to it.
				return ProcessInfo.PrgName;
			}
			set
			{
				ProcessInfo.PrgName = value;
			}
		}

		/// <summary>
		/// 　工程名
		/// </summary>
		public string ProcessName
		{
			get
			{
				return ProcessInfo.ProcessName;
			}
			set
			{
				ProcessInfo.ProcessName = value;
			}
		}

		/// <summary>
		/// 　ワーク名
		/// </summary>
		public string PartsName
		{
			get
			{
				return ProcessInfo.PartsName;
			}
			set
			{
				ProcessInfo.PartsName = value;
			}
		}

		/// <summary>
		/// ワーク番号
		/// </summary>
		public string PartsNum
		{
			get
			{
				return ProcessInfo.PartsNum;
			}
			set
			{
				ProcessInfo.PartsNum = value;
			}
		}

		/// <summary>
		/// 検索設定
		/// </summary>
		/// <param name="config">検索設定</param>
		public void SetSearchConfig(SearchConfig config)
		{
			SearchConfigBytes = config.ToConfigBytes();
		}

		/// <summary>
		/// 検索設定
		/// </summary>
		public SearchConfig GetSearchConfig()
		{
			// Unlike the learning config, this is parsed from the bytes on every call and is never
			// cached.
			var ret = new SearchConfig();
			ret.FromConfigBytes(SearchConfigBytes);
			return ret;
		}

		/// <summary>
		/// 学習設定
		/// </summary>
		/// <param name="config">学習設定</param>
		public void SetLearningConfig(LearningConfig config)
		{
			LearningConfigBytes = config.ToConfigBytes();
		}

		/// <summary>
		/// 学習設定
		/// </summary>
		public LearningConfig GetLearningConfig()
		{
			// Parses once and caches. Changes made to the returned object are not written back to
			// LearningConfigBytes until SetLearningConfig is called.
			if (_LearningConfig == null)
			{
				_LearningConfig = new LearningConfig();
				_LearningConfig.FromConfigBytes(LearningConfigBytes);
			}
			return _LearningConfig;
		}

		/// <summary>
		/// AzureMLの実験を再作成した際に前回実験を特定してリンクできるようにするためのID(実験IDが入る)
		/// </summary>
		private string _ExperimentId { get; set; } = "";

		/// <summary>
		/// AzureMLの実験を再作成した際に前回実験を特定してリンクできるようにするためのID（ ExperimentIdが未設定の場合は、Idを返却する ）
		/// </summary>
		public string ExperimentId
		{
			get
			{
				// Falls back to Id when no experiment id has been stored. Setting an empty string
				// therefore makes the getter return Id again.
				return _ExperimentId.IsNotEmpty() ? _ExperimentId : Id;
			}

			set
			{
				_ExperimentId = value;
			}
		}
		#endregion
	}
}
