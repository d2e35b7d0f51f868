/*
 * Exception that turns a message key and format arguments into readable text and a separate
 * details line through resource lookups. It also carries a severity and a collection of validation
 * records. Every argument-taking constructor funnels into the four-argument one, which calls
 * ResolveMessages. That method picks a resolver from the resources of the assembly defining the
 * runtime type, falling back to a shared default. Serialization stores the message, key, details
 * and severity, and the static BuildMessage and stack-trace helpers format any exception chain
 * into one string.
 */
using System;
using System.Collections.Specialized;
using System.Diagnostics;
using System.Globalization;
using System.Reflection;
using System.Runtime.Serialization;
using System.Security;
using System.Security.Permissions;
using System.Text;
using DeployLX.Licensing.v5;

[Serializable]
internal sealed class LicenseException : Exception, ISerializable
{
	private string details;
	private string message;
	private readonly object[] args;
	private readonly string messageKey;
	/// <summary>
	/// Stays Normal unless a constructor passes another value; the serialization constructor
	/// overwrites it only when info is not null.
	/// </summary>
	private readonly ErrorSeverity severity = ErrorSeverity.Normal;
	private readonly NameValueCollection argValues = new NameValueCollection();
	private readonly ValidationRecordCollection validationRecords = new ValidationRecordCollection();

	/// <summary>
	/// Shared by all instances. It is used both when the runtime type sits in the same assembly as
	/// SecureLicense and as the last fallback of every lookup.
	/// </summary>
	private static readonly LicenseResolver defaultResolver = new LicenseResolver(StringTable.Get(-510140457));

	public LicenseException()
	{
	}

	public LicenseException(string messageKey, Exception innerException, ErrorSeverity severity, params object[] args)
		: base(null, innerException)
	{
		// message starts out equal to the key. ResolveMessages replaces it only while the two are
		// still equal, so a message that is already resolved is not looked up again.
		message = messageKey;
		this.messageKey = messageKey;
		this.args = args;
		this.severity = severity;

		ResolveMessages();
	}

	public LicenseException(string messageKey, Exception innerException, params object[] args)
		: this(messageKey, innerException, ErrorSeverity.Normal, args)
	{
	}

	public LicenseException(string messageKey, Exception innerException)
		: this(messageKey, innerException, ErrorSeverity.Normal, new object[0])
	{
	}

	public LicenseException(string messageKey, params object[] args)
		: this(messageKey, null, ErrorSeverity.Normal, args)
	{
	}

	public LicenseException(string messageKey)
		: this(messageKey, null, ErrorSeverity.Normal, new object[0])
	{
	}

	/// <summary>
	/// Restores only the four values that GetObjectData writes. args is left null, and argValues
	/// and the validation records start as new empty collections.
	/// </summary>
	protected LicenseException(SerializationInfo info, StreamingContext context)
		: base(info, context)
	{
		if (info != null)
		{
			message = info.GetString(StringTable.Get(-510158586));
			messageKey = info.GetString(StringTable.Get(-510185268));
			details = info.GetString(StringTable.Get(-510185250));
			severity = (ErrorSeverity)info.GetValue(StringTable.Get(-510185432), typeof(ErrorSeverity));
		}
	}

	[SecurityCritical]
	[SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.SerializationFormatter)]
	public override void GetObjectData(SerializationInfo info, StreamingContext context)
	{
		if (info == null)
			return;

		// Resolving first makes the stored message and details the formatted text rather than the
		// raw key.
		ResolveMessages();

		base.GetObjectData(info, context);

		info.AddValue(StringTable.Get(-510158586), message);
		info.AddValue(StringTable.Get(-510185268), messageKey);
		info.AddValue(StringTable.Get(-510185250), details);
		info.AddValue(StringTable.Get(-510185432), severity);
	}

	public override string Message
	{
		get { return message; }
	}

	public string GetMessageKey()
	{
		return messageKey;
	}

	public ErrorSeverity GetSeverity()
	{
		return severity;
	}

	public string GetDetails()
	{
		return details;
	}

	public void SetDetails(string value)
	{
		details = value;
	}

	public ValidationRecordCollection GetValidationRecords()
	{
		return validationRecords;
	}

	private void ResolveMessages()
	{
		string resolved = null;
		LicenseResolver resolver = GetResolver();

		// Details are looked up under the message key plus a suffix. An empty result, or the
		// resolver echoing the lookup key back, means there is no details text, and details stay
		// null.
		if (details == null)
		{
			string detailsKey = messageKey + StringTable.Get(-510185413);
			resolved = resolver.Format(detailsKey, true, args);

			if (resolved == null || resolved.Length == 0 || resolved == detailsKey)
				details = null;
			else
				details = resolved;
		}

		if (message == messageKey)
		{
			resolved = resolver.Format(messageKey, true, args);

			// If the assembly's resolver gives nothing usable or echoes the key back, the default
			// resolver is tried. If that also returns null, message keeps the raw key.
			if (resolved != null && resolved.Length >= 0 && resolved != messageKey)
			{
				message = resolved;
			}
			else
			{
				resolved = defaultResolver.Format(messageKey, true, args);

				if (resolved != null && resolved.Length >= 0)
					message = resolved;
			}
		}

		// Each argument is recorded under a fixed prefix joined with its index, so two arguments
		// produce names ending in 0 and 1. Null arguments are stored as null.
		if (args != null)
		{
			for (int i = 0; i < args.Length; i++)
				argValues.Add(StringTable.Get(-510185462) + i, args[i] == null ? null : args[i].ToString());
		}
	}

	/// <summary>
	/// Lookup order: the default resolver when this type belongs to the SecureLicense assembly.
	/// Otherwise, resources matching the full assembly name come first, then the name with its last
	/// dot-separated segment removed, then the default. For example, A.B.C is tried, then A.B.
	/// </summary>
	private LicenseResolver GetResolver()
	{
		if (GetType().Assembly == typeof(SecureLicense).Assembly)
			return defaultResolver;

		Assembly assembly = GetType().Assembly;
		string name = assembly.GetName().Name;

		LicenseResolver resolver = FindResolver(assembly, name);
		if (resolver != null)
			return resolver;

		resolver = FindResolver(assembly, name.Substring(0, name.LastIndexOf('.')));

		return resolver ?? defaultResolver;
	}

	private LicenseResolver FindResolver(Assembly assembly, string baseName)
	{
		string resourcesName = baseName + StringTable.Get(-510185456);

		foreach (string resource in AssemblyScanner.GetResourceNames(assembly))
		{
			// A resource ending in either the bare base name or the base name plus the suffix
			// counts as a match. The resolver is built from the base name, not from the resource
			// name.
			if (resource.EndsWith(baseName) || resource.EndsWith(resourcesName))
				return new LicenseResolver(baseName);
		}

		return null;
	}

	public override string ToString()
	{
		ResolveMessages();

		string text = BuildMessage(this);

		// Validation records are appended only when at least one exists, through a format string
		// that takes the message text and the collection.
		if (validationRecords.Count > 0)
			return string.Format(StringTable.Get(-510185375), text, validationRecords);

		return text;
	}

	public static string BuildMessage(Exception exception)
	{
		return BuildMessage(exception, false);
	}

	public static string BuildMessage(Exception exception, bool detailed)
	{
		if (exception == null)
			return string.Empty;

		StringBuilder builder = new StringBuilder();
		string typeName = exception.GetType().Name;

		// With no message, only the type name is written; otherwise the type name and message go
		// through the format string together.
		if (exception.Message == null || exception.Message.Length <= 0)
			builder.Append(typeName);
		else
			builder.AppendFormat(CultureInfo.InvariantCulture, StringTable.Get(-510185350), typeName, exception.Message);

		LicenseException licenseException = exception as LicenseException;
		if (licenseException != null && licenseException.GetDetails() != null)
		{
			builder.Append(Environment.NewLine);
			builder.Append('\t');
			builder.Append(licenseException.GetDetails());
		}

		// Inner exceptions recurse through the one-argument overload, so they never get the
		// detailed stack trace even when detailed is true.
		if (exception.InnerException != null)
		{
			builder.Append(StringTable.Get(-510185395));
			builder.Append(BuildMessage(exception.InnerException));
			builder.Append(Environment.NewLine);
			builder.Append(StringTable.Get(-510185378));
			builder.Append(Environment.NewLine);
		}

		if (exception.StackTrace != null)
		{
			builder.Append(Environment.NewLine);
			builder.Append(GetStackTrace(exception, detailed));
		}

		return builder.ToString();
	}

	public static string GetStackTrace(Exception exception)
	{
		return GetStackTrace(exception, false);
	}

	public static string GetStackTrace(Exception exception, bool detailed)
	{
		if (exception == null)
			return string.Empty;

		// The non-detailed path returns the runtime's own stack trace string. The detailed path
		// rebuilds the trace from a StackTrace captured with file information.
		if (!detailed)
			return exception.StackTrace;

		return FormatStackTrace(new StackTrace(exception, true), exception.Message);
	}

	internal static string FormatStackTrace(StackTrace trace, string message)
	{
		string locationFormat = StringTable.Get(-510184533);
		string newLine = Environment.NewLine;
		StringBuilder builder = new StringBuilder(255);

		for (int i = 0; i < trace.FrameCount; i++)
		{
			StackFrame frame = trace.GetFrame(i);
			builder.Append(StringTable.Get(-510184576));

			// An IL offset of -1 means no offset is known, so no file location is tried. A
			// SecurityException while reading the file name is swallowed and just leaves the
			// location out.
			if (frame.GetILOffset() != -1)
			{
				string fileName = null;

				try
				{
					fileName = frame.GetFileName();
				}
				catch (SecurityException)
				{
				}

				if (fileName != null)
					builder.AppendFormat(CultureInfo.InvariantCulture, locationFormat, fileName, frame.GetFileLineNumber(), frame.GetFileColumnNumber() - 1, message);
			}

			MethodBase method = frame.GetMethod();
			Type declaringType = method.DeclaringType;

			// Frames with no declaring type print only the method name, and a type without a
			// namespace prints with no leading dot.
			if (declaringType != null)
			{
				string ns = declaringType.Namespace;
				if (ns != null)
				{
					builder.Append(ns);
					builder.Append('.');
				}

				builder.Append(declaringType.Name);
				builder.Append('.');
			}

			builder.Append(method.Name);
			builder.Append('(');

			ParameterInfo[] parameters = method.GetParameters();

			for (int j = 0; j < parameters.Length; j++)
			{
				string typeName = StringTable.Get(-510184553);

				// The fixed placeholder is kept as the type text only when ParameterType is null.
				if (parameters[j].ParameterType != null)
					typeName = parameters[j].ParameterType.Name;

				builder.Append((j != 0 ? StringTable.Get(-510158967) : string.Empty) + typeName + StringTable.Get(-510134243) + parameters[j].Name);
			}

			builder.Append(')');

			// Frames are joined by newlines, with none after the last frame.
			if (i != trace.FrameCount - 1)
				builder.Append(newLine);
		}

		return builder.ToString();
	}
}
