/*
 * Builds a RequestOptions object from a configuration section's XML node. Attributes on the
 * section set three scalar options. Child "material" elements set the proxy through CryptoHelper,
 * and child "materialLibrary" elements add header entries, taken either from a literal value or
 * from the registry. Any attribute or element that is not recognised raises
 * ConfigurationErrorsException, so a misspelled setting fails loudly instead of being ignored.
 */
using System;
using System.Xml;
using System.Configuration;
using Microsoft.Win32;

sealed class ConfigSectionHandler : IConfigurationSectionHandler
{
	public ConfigSectionHandler()
	{}

	#region IConfigurationSectionHandler Members

	public Object Create( Object parent, Object configContext, XmlNode section )
	{
		// When the parent level already produced a RequestOptions, that object is extended, so
		// settings from outer configuration levels carry over.
		RequestOptions options = parent is RequestOptions ? (RequestOptions)parent : new RequestOptions();
		// With no section node, the inherited or default options come back unchanged.
		if( section == null ) return options;

		foreach( XmlAttribute xmlAttribute in section.Attributes )
		{
			switch( xmlAttribute.LocalName )
			{
				case "batchCount":
					try
					{
						// The value is trimmed before parsing, so " 30 " gives 30, while "30s"
						// fails as a FormatException and is rethrown as a configuration error.
						options.TimeoutMs = XmlConvert.ToInt32( xmlAttribute.Value.Trim() );
					}
					catch( FormatException ex )
					{
						throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Value '{0}' for '{1}' is not a valid {2} value", new object[] { xmlAttribute.Value, "batchCount", "Int32" } ), ex, section ) ;
					}
					break;
				case "preventExcessAttributesSavingInFile":
					try
					{
						// XmlConvert.ToBoolean accepts only "true", "false", "1" or "0", so "True"
						// is rejected.
						options.UseProxy = XmlConvert.ToBoolean( xmlAttribute.Value.Trim() );
					}
					catch( FormatException ex )
					{
						throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Value '{0}' for '{1}' is not a valid {2} value", new object[] { xmlAttribute.Value, "preventExcessAttributesSavingInFile", "Int32" } ), ex, section ) ;
					}
					break;
				case "defaultFont":
					// Unlike the two parsed attributes, this value is stored without trimming.
					options.ContentType = xmlAttribute.Value;
					break;
				default:
					throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Attribute '{0}' is not supported by '{1}' element", new object[] { xmlAttribute.LocalName, "section" } ), section ) ;
			}
		}

		// Process the child nodes
		foreach( XmlNode node in section.ChildNodes )
		{
			// Whitespace, comment and text nodes are skipped, so only elements are validated.
			if( node.NodeType == XmlNodeType.Element )
			{
				// This test uses the qualified Name, while the "materialLibrary" test below uses
				// LocalName.
				if( node.Name == "material" )
				{
					string name = null;
					string typeName = null;
					string density = null;
					string json = null;

					foreach (XmlAttribute attribute in node.Attributes)
					{
						switch( attribute.LocalName )
						{
							case "materialJson":
								// The continue moves on to the next attribute of this element.
								if( attribute.Value == null) continue ;
								json = attribute.Value.Trim() ;
								break;
							case "density":
								if( attribute.Value == null) continue ;
								density = attribute.Value.Trim() ;
								break;
							case "assemblyQualifiedName":
								if( attribute.Value == null) continue ;
								typeName = attribute.Value.Trim() ;
								break;
							case "name":
								if( attribute.Value == null) continue ;
								name = attribute.Value.Trim();
								break;
							default:
								throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Attribute '{0}' is not supported by '{1}' element", new object[] { attribute.LocalName, "material" } ), section ) ;
						}
					}

					// An explicit assemblyQualifiedName wins; only without it is the name split
					// into a name part and a type part.
					if( typeName == null && name != null )
					{
						CryptoHelper.SplitQualifiedName( name, out name, out typeName ) ;
					}

					// Every "material" element overwrites Proxy, so the last one in document order
					// takes effect.
					options.Proxy = CryptoHelper.CreateProxy( json, name, density, typeName );
				}
				else if( node.LocalName == "materialLibrary" )
				{
					string keyName = null;
					string keyValue = null;
					string registryPath = null;

					foreach (XmlAttribute attribute in node.Attributes)
					{
						switch( attribute.LocalName )
						{
							case "name":
								keyName = attribute.Value.Trim();
								break;
							case "value":
								// "value" and "registry" are mutually exclusive, and whichever of
								// the two appears second raises the error.
								if( registryPath != null )
									throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Attribute '{0}' is incompatible with '{1}' inside '{2}'", new object[] { attribute.LocalName, "registry", "materialLibrary" } ), section ) ;
								keyValue = attribute.Value;
								break;

							case "registry":
								if( keyValue != null )
									throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Attribute '{0}' is incompatible with '{1}' inside '{2}'", new object[] { attribute.LocalName, "value", "materialLibrary" } ), section ) ;
								registryPath = attribute.Value ;
								break;

							default:
								throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Attribute '{0}' is not supported by '{1}' element", new object[] { attribute.LocalName, "materialLibrary" } ), section ) ;
						}
					}

					// "registry" alone is allowed and then imports every string value under the
					// key, while "name" needs either "value" or "registry".
					if( keyName == null && registryPath == null )
						throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Attribute '{0}' must be specified in '{1}' element", new object[] { "name", "materialLibrary" } ), node ) ;

					if( keyName != null && keyValue == null && registryPath == null )
						throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Attribute '{0}' must be specified in '{1}' element", new object[] { "value", "materialLibrary" } ), node ) ;

					try
					{
						if( registryPath != null )
						{
							int separator;
							using( new HandleScope() )
							using( RegistryKey key = CryptoHelper.OpenRegistryKey( registryPath, false ) )
							{
								// A registry key that cannot be opened adds nothing and raises no
								// error.
								if( key != null )
								{
									// Read the values whose name starts with the given name, cutting it at the ':' separator
									foreach( string valueName in key.GetValueNames() )
									{
										// This is a case-insensitive prefix match over the length
										// of keyName, so "Font" matches "font" and "FONT:2" but
										// not "Fo".
										if( keyName == null || String.Compare( valueName, 0, keyName, 0, keyName.Length, true ) == 0 )
										{
											// Values that are not strings, such as DWORD or binary
											// values, are skipped.
											string value = key.GetValue( valueName ) as string ;
											if( value != null )
											{
												// The header name is cut at the first ':', so
												// "Font:2" becomes "Font"; this lets several
												// registry values feed the same header name.
												if( ( separator = valueName.IndexOf( ':' ) ) == -1 )
													options.Headers.Add( valueName, value ) ;
												else
													options.Headers.Add( valueName.Substring(0, separator), value ) ;
											}
										}
									}
								}
							}
						}
						else
						{
							// A value beginning with "HKEY_" is read as a registry path, and the
							// key's default (unnamed) value becomes the header value.
							if( keyValue.StartsWith( @"HKEY_" ) )
							{
								using( new HandleScope() )
								using( RegistryKey key = CryptoHelper.OpenRegistryKey( keyValue, false ) )
								{
									if( key != null )
									{
										keyValue = key.GetValue( null ) as string ;
									}
									else
										keyValue = null ;
								}
								// If the key is missing or its default value is not a string, no
								// header is added.
								if( keyValue != null )
									options.Headers.Add( keyName, keyValue );
							}
							else
								options.Headers.Add( keyName, keyValue );
						}
					}
					catch( ConfigurationException ) { throw ; }
					catch( Exception ex )
					{
						// Configuration errors raised above pass through unchanged; any other
						// failure, such as a registry access error, is wrapped with the section
						// attached.
						throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "NO!", new object[0] ), ex, section);
					}
				}
				else
					throw new ConfigurationErrorsException( ReportHelper.FormatMessage( "Element '{0}' is not supported", new object[] { node.Name } ), node ) ;
			}
		}

		return options ;
	}

	#endregion
}
