namespace EvlaTix.McAccidentStatusPlugin.Properties
{
	/// <summary>
	///   指定された型の、ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
	[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
	[global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
	internal class Resources
	{
		private static global::System.Resources.ResourceManager resourceMan;
		private static global::System.Globalization.CultureInfo resourceCulture;

		[global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		internal Resources()
		{
		}

		/// <summary>
		///   このクラスによって使用されているキャッシュされた ResourceManager インスタンスを返します。
		/// </summary>
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		internal static global::System.Resources.ResourceManager ResourceManager
		{
			get
			{
				if (object.ReferenceEquals(resourceMan, null))
				{
					global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.McAccidentStatusPlugin.Properties.Resources", typeof(Resources).Assembly);
					resourceMan = temp;
				}
				return resourceMan;
			}
		}

		/// <summary>
		///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの現在のスレッドの CurrentUICulture
		///   プロパティをオーバーライドします。
		/// </summary>
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		internal static global::System.Globalization.CultureInfo Culture
		{
			get
			{
				return resourceCulture;
			}
			set
			{
				resourceCulture = value;
			}
		}

		/// <summary>
		///   Add20 に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
		/// </summary>
		internal static global::System.Drawing.Bitmap Add20
		{
			get
			{
				object obj = ResourceManager.GetObject("Add20", resourceCulture);
				return ((global::System.Drawing.Bitmap)(obj));
			}
		}

		/// <summary>
		///   calendar24 に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
		/// </summary>
		internal static global::System.Drawing.Bitmap calendar24
		{
			get
			{
				object obj = ResourceManager.GetObject("calendar24", resourceCulture);
				return ((global::System.Drawing.Bitmap)(obj));
			}
		}

		/// <summary>
		///   Delete20 に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
		/// </summary>
		internal static global::System.Drawing.Bitmap Delete20
		{
			get
			{
				object obj = ResourceManager.GetObject("Delete20", resourceCulture);
				return ((global::System.Drawing.Bitmap)(obj));
			}
		}

		/// <summary>
		///   Edit20 に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
		/// </summary>
		internal static global::System.Drawing.Bitmap Edit20
		{
			get
			{
				object obj = ResourceManager.GetObject("Edit20", resourceCulture);
				return ((global::System.Drawing.Bitmap)(obj));
			}
		}

		/// <summary>
		///   LoggerConfig_Menu に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
		/// </summary>
		internal static global::System.Drawing.Bitmap LoggerConfig_Menu
		{
			get
			{
				object obj = ResourceManager.GetObject("LoggerConfig_Menu", resourceCulture);
				return ((global::System.Drawing.Bitmap)(obj));
			}
		}

		/// <summary>
		///   McAccidentStatus に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
		/// </summary>
		internal static global::System.Drawing.Bitmap McAccidentStatus
		{
			get
			{
				object obj = ResourceManager.GetObject("McAccidentStatus", resourceCulture);
				return ((global::System.Drawing.Bitmap)(obj));
			}
		}

		/// <summary>
		///   Remove20 に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
		/// </summary>
		internal static global::System.Drawing.Bitmap Remove20
		{
			get
			{
				object obj = ResourceManager.GetObject("Remove20", resourceCulture);
				return ((global::System.Drawing.Bitmap)(obj));
			}
		}
	}
}
