/*
 * Holds the plugin settings (filter text, excluded device ids and a nested AppValues section) and
 * maps them to INI data through an IniFlow built in the constructor. Reading and writing go
 * through that flow, and Validate checks only AppValues.
 */
using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;


namespace EvlaTix.EdgeDeviceStatusPlugin
{
	[TypeConverter( typeof( CommentPropertyConverter ) )]
	public class Config : ConfigBase
	{
		IniFlow<Config> Flow { get; }

		/// <summary>
		/// filter text.
		/// </summary>
		public string FilterText { get; set; } = "";

		/// <summary>
		/// exclude device ids
		/// </summary>
		public List<string> ExcludedDeviceIds { get; set; } = new List<string>();

		/// <summary>
		/// application values.
		/// </summary>
		public AppValuesConfig AppValues { get; } = new AppValuesConfig();

		//##コンストラクタ
		public Config() : base()
		{
			// The flow must exist before any registration, and each Add pairs a property with its
			// default value.
			Flow = new IniFlow<Config>( this );
			Flow.Add( x => x.FilterText, "" );
			Flow.Add( x => x.ExcludedDeviceIds, new List<string>() );
			Flow.AddChildConfig( AppValues, "AppValues" );

			Clear();
		}

		protected override string DefaultFilePath { get { return ""; } }

		protected override bool ReadInner( IniBase ini )
		{
			return Flow.Read( ini );
		}

		public override void Validate()
		{
			AppValues.Validate();
		}

		protected override bool WriteInner( IniBase ini, bool all )
		{
			return Flow.Write( ini, all );
		}
	}
}
