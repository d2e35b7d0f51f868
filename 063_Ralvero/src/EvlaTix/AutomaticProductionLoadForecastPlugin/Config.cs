/*
 * Groups four child settings objects into one config whose INI reading and writing go through a
 * single IniFlow. The constructor registers each child under its property name and then calls
 * Clear. ReadInner and WriteInner hand the INI to the flow, and Validate delegates to the
 * AppValues and LoadDistribute children.
 */
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast;
using EvlaTix.AutomaticProductionLoadForecastPlugin.CsvAutoUploadFunc;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin
{
	/// <summary>
	/// アプリケーションコンフィグで参照するプロパティ値を一元管理するコンフィグ
	/// </summary>
	[TypeConverter(typeof(CommentPropertyConverter))]
	class Config : ConfigBase
	{
		/// <summary>
		/// AppValues.
		/// </summary>
		public AppValuesConfig AppValues { get; } = new AppValuesConfig();

		/// <summary>
		/// AutoForecast.
		/// </summary>
		public AutoForecastConfig AutoForecast { get; } = new AutoForecastConfig();

		/// <summary>
		/// LoadDistribute.
		/// </summary>
		public LoadDistributeConfig LoadDistribute { get; } = new LoadDistributeConfig();

		/// <summary>
		/// CsvAutoUploadConfig.
		/// </summary>
		public CsvAutoUploadConfig CsvAutoUploadConfig { get; } = new CsvAutoUploadConfig();

		IniFlow<Config> Flow { get; }

		/// <summary>
		/// Initializes a new instance of the class.
		/// </summary>
		public Config()
		{
			Flow = new IniFlow<Config>(this);
			// The nameof string is the key passed to the flow for each child, so renaming a
			// property changes that key.
			Flow.AddChildConfig(AppValues, nameof(AppValues));
			Flow.AddChildConfig(AutoForecast, nameof(AutoForecast));
			Flow.AddChildConfig(LoadDistribute, nameof(LoadDistribute));
			Flow.AddChildConfig(CsvAutoUploadConfig, nameof(CsvAutoUploadConfig));

			Clear();
		}

		protected override string DefaultFilePath => ""; // コンフィグアプリから呼ばれるため、空文字設定が必要
		protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

		public override void Validate()
		{
			AppValues.Validate();
			// LoadDistribute.Validate snaps both span months to day 1 and fills unset ones six
			// months back and ahead. If the start comes after the end, it moves the end to the
			// start plus one month.
			LoadDistribute.Validate();
		}

		protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
	}
}
