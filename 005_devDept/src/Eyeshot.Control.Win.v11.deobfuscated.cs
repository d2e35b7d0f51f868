internal sealed partial class ImageResources2
{
	/// <summary>
	/// Each Image field caches the bitmap its getter builds; null means the getter has not yet run,
	/// and once set, the same instance is handed to every later caller.
	/// </summary>
	private static System.Drawing.Image FirstImage;

	private static System.Drawing.Image SecondImage;

	private static System.Drawing.Image ThirdImage;

	private static System.Drawing.Image FourthImage;

	private static System.Drawing.Image FifthImage;

	private static System.Drawing.Image SixthImage;

	private static System.Drawing.Image SeventhImage;

	private static System.Drawing.Image EighthImage;

	private static System.Drawing.Image NinthImage;

	private static System.Drawing.Image TenthImage;

	private static System.Drawing.Image EleventhImage;

	private static System.Drawing.Image TwelfthImage;

	private static System.Drawing.Image ThirteenthImage;

	private static System.Drawing.Image FourteenthImage;

	private static System.Drawing.Image FifteenthImage;

	/// <summary>
	/// Cached icon for GetIcon, which builds it straight from the stream instead of through a
	/// bitmap copy.
	/// </summary>
	private static System.Drawing.Icon AppIcon;

	private static System.Drawing.Image SixteenthImage;

	private static System.Drawing.Image SeventeenthImage;

	/// <summary>
	/// Each byte array holds the encoded image data that one getter decodes; the MemoryStream wraps
	/// the array rather than copying it.
	/// </summary>
	internal static readonly byte[] LogoBytes;

	internal static readonly byte[] BannerBytes;

	internal static readonly byte[] ToolbarBytes;

	internal static readonly byte[] SplashBytes;

	internal static readonly byte[] HeaderBytes;

	internal static readonly byte[] FooterBytes;

	internal static readonly byte[] ButtonBytes;

	internal static readonly byte[] ArrowBytes;

	internal static readonly byte[] CheckBytes;

	internal static readonly byte[] CrossBytes;

	internal static readonly byte[] InfoBytes;

	internal static readonly byte[] WarningBytes;

	internal static readonly byte[] ErrorBytes;

	internal static readonly byte[] ShieldBytes;

	internal static readonly byte[] GlobeBytes;

	internal static readonly byte[] IconBytes;

	internal static readonly byte[] LockBytes;

	internal static readonly byte[] KeyBytes;

	/// <summary>
	/// Lazily decodes LogoBytes on the first call and returns the cached FirstImage on every later
	/// call; all the image getters below follow this pattern, each with its own byte array and
	/// field.
	/// </summary>
	public static System.Drawing.Image GetLogo()
	{
		if (FirstImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(LogoBytes);
			// GDI+ needs the source stream kept open for the lifetime of an Image made by
			// FromStream, and the using block disposes the stream when this scope ends.
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			// Copying into a new Bitmap of the same size produces an image that no longer depends
			// on the stream, so the cached result stays usable after the stream is disposed.
			FirstImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return FirstImage;
	}

	/// <summary>
	/// Same decode-and-copy as GetLogo, using BannerBytes and caching in SecondImage.
	/// </summary>
	public static System.Drawing.Image GetBanner()
	{
		if (SecondImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(BannerBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			SecondImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return SecondImage;
	}

	public static System.Drawing.Image GetToolbar()
	{
		if (ThirdImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(ToolbarBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			ThirdImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return ThirdImage;
	}

	public static System.Drawing.Image GetSplash()
	{
		if (FourthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(SplashBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			FourthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return FourthImage;
	}

	public static System.Drawing.Image GetHeader()
	{
		if (FifthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(HeaderBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			FifthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return FifthImage;
	}

	public static System.Drawing.Image GetFooter()
	{
		if (SixthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(FooterBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			SixthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return SixthImage;
	}

	/// <summary>
	/// Same lazy pattern, using ButtonBytes and caching in SeventhImage.
	/// </summary>
	public static System.Drawing.Image GetButton()
	{
		if (SeventhImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(ButtonBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			SeventhImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return SeventhImage;
	}

	public static System.Drawing.Image GetArrow()
	{
		if (EighthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(ArrowBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			EighthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return EighthImage;
	}

	public static System.Drawing.Image GetCheck()
	{
		if (NinthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(CheckBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			NinthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return NinthImage;
	}

	public static System.Drawing.Image GetCross()
	{
		if (TenthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(CrossBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			TenthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return TenthImage;
	}

	public static System.Drawing.Image GetInfo()
	{
		if (EleventhImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(InfoBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			EleventhImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return EleventhImage;
	}

	public static System.Drawing.Image GetWarning()
	{
		if (TwelfthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(WarningBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			TwelfthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return TwelfthImage;
	}

	/// <summary>
	/// Same lazy pattern, using ErrorBytes and caching in ThirteenthImage.
	/// </summary>
	public static System.Drawing.Image GetError()
	{
		if (ThirteenthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(ErrorBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			ThirteenthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return ThirteenthImage;
	}

	public static System.Drawing.Image GetShield()
	{
		if (FourteenthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(ShieldBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			FourteenthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return FourteenthImage;
	}

	public static System.Drawing.Image GetGlobe()
	{
		if (FifteenthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(GlobeBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			FifteenthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return FifteenthImage;
	}

	public static System.Drawing.Icon GetIcon()
	{
		if (AppIcon == null)
		{
			using System.IO.MemoryStream stream = new System.IO.MemoryStream(IconBytes);
			// The Icon is built and cached directly from the stream, with no Bitmap copy made
			// first.
			AppIcon = new System.Drawing.Icon(stream);
		}
		return AppIcon;
	}

	public static System.Drawing.Image GetLock()
	{
		if (SixteenthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(LockBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			SixteenthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return SixteenthImage;
	}

	/// <summary>
	/// Same lazy decode-and-copy, using KeyBytes and caching in SeventeenthImage.
	/// </summary>
	public static System.Drawing.Image GetKey()
	{
		if (SeventeenthImage == null)
		{
			using System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(KeyBytes);
			System.Drawing.Image image = System.Drawing.Image.FromStream(memoryStream);
			SeventeenthImage = new System.Drawing.Bitmap(image, image.Size);
		}
		return SeventeenthImage;
	}
}
/// <summary>
/// Carries a license context, a limit and the form that raised the event; all three can be replaced
/// after construction through the Value overloads.
/// </summary>
internal sealed class LicenseContextEventArgs : System.EventArgs
{
	private SecureLicenseContext context;

	private DeployLX.Licensing.v5.Limit limit;

	private ThemedFormBase source;

	public LicenseContextEventArgs(ThemedFormBase form)
	{
		source = form;
		// With a null form only source is assigned, so context and limit stay null.
		if (form != null)
		{
			context = form.GetHost().evo();
			limit = form.GetLicenseLimit();
		}
	}

	/// <summary>
	/// Leaves all three fields null until the Value setters fill them.
	/// </summary>
	public LicenseContextEventArgs()
	{
	}

	public SecureLicenseContext Value()
	{
		return context;
	}

	/// <summary>
	/// The three setters share the name Value and differ only by parameter type, so a call with a
	/// bare null literal would be ambiguous and needs a typed argument.
	/// </summary>
	public void Value(SecureLicenseContext value)
	{
		context = value;
	}

	/// <summary>
	/// Getter for limit; its setter is Value(Limit) below.
	/// </summary>
	public DeployLX.Licensing.v5.Limit Limit()
	{
		return limit;
	}

	public void Value(DeployLX.Licensing.v5.Limit value)
	{
		limit = value;
	}

	public ThemedFormBase Source()
	{
		return source;
	}

	public void Value(ThemedFormBase value)
	{
		source = value;
	}
}
/// <summary>
/// Turns text such as "(1, 2, 3)" into a three-element Coordinates array during ResetResolved.
/// </summary>
internal sealed class PointStringParser : ItemBase
{
	internal double[] Coordinates;

	/// <summary>
	/// Coordinates starts as three zeros and is then replaced by the parsed values when the base
	/// state is Raw.
	/// </summary>
	internal PointStringParser(int id, string prefix, string text, System.Collections.Hashtable table)
		: base(id, prefix, text, table)
	{
		Coordinates = new double[3];
		ResetResolved();
	}

	/// <summary>
	/// Uses the given array as Coordinates directly; no text is parsed.
	/// </summary>
	internal PointStringParser(double[] coordinates)
	{
		Coordinates = coordinates;
	}

	/// <summary>
	/// Parses only in the Raw state; in any other state it just reports whether the state is
	/// Resolved.
	/// </summary>
	internal override void ResetResolved()
		{
			isResolved = false;
			ParseState currentState = state;
			if (currentState != ParseState.Raw)
			{
				isResolved = currentState == ParseState.Resolved;
				return;
			}
			// Trim strips only leading and trailing parentheses and spaces, e.g. "( 4,5 )" becomes
			// "4,5"; characters inside the text are kept.
			text = text.Trim('(', ' ', ')');
			// Text with no comma yields a single part, and then reading array[1] throws; any parts
			// after the third are ignored.
			string[] array = text.Split(',');
			double x = devDept.Geometry.Utility.DoubleParse(array[0]);
			double y = devDept.Geometry.Utility.DoubleParse(array[1]);
			double z = 0.0;
			// A two-value point such as "(4,5)" gets z = 0, giving {4, 5, 0}.
			if (array.Length > 2)
			{
				z = devDept.Geometry.Utility.DoubleParse(array[2]);
			}
			Coordinates = new double[3] { x, y, z };
			isResolved = true;
			// Marking the item Resolved means later calls skip the parse.
			state = ParseState.Resolved;
		}
}
internal sealed class Marker
{
}
/// <summary>
/// Carries the license, session and validation record for one validation, plus an accepted flag
/// that starts false.
/// </summary>
internal sealed class LicenseValidatedEventArgs : System.EventArgs
{
	private DeployLX.Licensing.v5.SecureLicense license;

	private SecureLicenseContext session;

	private DeployLX.Licensing.v5.ValidationRecord record;

	private bool accepted;

	public LicenseValidatedEventArgs(DeployLX.Licensing.v5.SecureLicense license, SecureLicenseContext session, DeployLX.Licensing.v5.ValidationRecord record)
	{
		this.session = session;
		this.license = license;
		this.record = record;
	}

	/// <summary>
	/// Only session is set here; license and record stay null.
	/// </summary>
	public LicenseValidatedEventArgs(SecureLicenseContext session)
	{
		this.session = session;
	}

	public DeployLX.Licensing.v5.SecureLicense License()
	{
		return license;
	}

	public SecureLicenseContext Session()
	{
		return session;
	}

	public DeployLX.Licensing.v5.ValidationRecord Record()
	{
		return record;
	}

	public bool IsAccepted()
	{
		return accepted;
	}

	/// <summary>
	/// In spite of its name, this overload sets the accepted flag read by IsAccepted; it is not a
	/// setter for the license.
	/// </summary>
	public void License(bool value)
	{
		accepted = value;
	}
}
internal sealed class NativeCodeBytes
{
	/// <summary>
	/// A fixed 85-byte table held in a static field that is neither readonly nor copied on access.
	/// </summary>
	internal static byte[] NativeCode = new byte[85]
	{
		85, 139, 236, 96, 139, 125, 16, 51, 192, 15,
		162, 137, 7, 137, 95, 4, 137, 79, 8, 137,
		87, 12, 51, 192, 64, 15, 162, 137, 71, 16,
		129, 227, 255, 255, 255, 0, 137, 95, 20, 137,
		79, 24, 137, 87, 28, 184, 0, 0, 0, 128,
		15, 162, 61, 1, 0, 0, 128, 114, 19, 184,
		1, 0, 0, 128, 15, 162, 137, 71, 32, 137,
		95, 36, 137, 79, 40, 137, 87, 44, 97, 51,
		192, 201, 194, 16, 0
	};
}
/// <summary>
/// Links a referenced plane with an offset and a scale, filled in two stages from text: Raw parsing
/// reads the reference id and numbers, and the Parsed stage looks up the referenced item.
/// </summary>
internal sealed class PlaneDefinition2 : ItemBase
{
	internal MeshStepData plane;

	internal double offset;

	internal double scale;

	private string label;

	private int referenceId;

	/// <summary>
	/// A single ResetResolved call here moves a Raw item only as far as Parsed; a later call is
	/// needed to look up the plane once the table holds it.
	/// </summary>
	internal PlaneDefinition2(int id, string prefix, string text, System.Collections.Hashtable table)
		: base(id, prefix, text, table)
	{
		this.prefix = null;
		plane = null;
		referenceId = -1;
		offset = 0.0;
		scale = 0.0;
		ResetResolved();
	}

	internal PlaneDefinition2(double[] origin, double[] xDirection, double[] yDirection, double offset, double scale)
	{
		// The normal is the cross product of xDirection and yDirection, e.g. x=(1,0,0) and
		// y=(0,1,0) give (0,0,1); it is not normalized, and parallel directions give a zero
		// vector.
		double[] normal = new double[3]
		{
			xDirection[1] * yDirection[2] - xDirection[2] * yDirection[1],
			xDirection[2] * yDirection[0] - xDirection[0] * yDirection[2],
			xDirection[0] * yDirection[1] - xDirection[1] * yDirection[0]
		};
		plane = new MeshStepData(origin, normal, xDirection);
		this.offset = offset;
		this.scale = scale;
	}

		/// <summary>
		/// label is not set by parsing; only Label(string) changes it.
		/// </summary>
		public string Label()
		{
			return label;
		}

		public void Label(string value)
		{
			label = value;
		}

		internal override void ResetResolved()
		{
			isResolved = false;
			switch (state)
			{
			case ParseState.Raw:
			{
				string line = text;
				// While this string occurs anywhere in line, the loop deletes the first character
				// of line, not the match, so leading characters are removed until no match
				// remains.
				int num = line.IndexOf(StringTable.erk(-510197731));
				while (num > -1)
				{
					line = line.Remove(0, 1);
					num = line.IndexOf(StringTable.erk(-510197731));
				}
				// Removes one character at each match position and searches again, repeating until
				// no match remains.
				num = line.IndexOf(StringTable.erk(-510197420));
				while (num > -1)
				{
					line = line.Remove(num, 1);
					num = line.IndexOf(StringTable.erk(-510197420));
				}
				string idToken = string.Empty;
				TokenReader.bwe(ref line, ref idToken);
				idToken = idToken.Trim();
				// After trimming, the first character is dropped before the integer parse, e.g. "
				// K7 " becomes "K7", then "7", then 7; a token that is empty after trimming makes
				// Remove throw.
				idToken = idToken.Remove(0, 1);
				if (int.TryParse(idToken, out var parsedId))
				{
					referenceId = parsedId;
				}
				else
				{
					// An id that cannot be parsed becomes -1, and the Parsed stage still looks
					// that id up.
					referenceId = -1;
				}
				string valueToken = string.Empty;
				TokenReader.bwe(ref line, ref valueToken);
				valueToken = valueToken.Trim();
				// When a number fails to parse, offset (and scale below) keeps its earlier value,
				// 0 after the text constructor.
				if (devDept.Geometry.Utility.DoubleTryParse(valueToken, out var parsedValue))
				{
					offset = parsedValue;
				}
				TokenReader.bwe(ref line, ref valueToken);
				valueToken = valueToken.Trim();
				if (devDept.Geometry.Utility.DoubleTryParse(valueToken, out parsedValue))
				{
					scale = parsedValue;
				}
				// The item stays unresolved on purpose; the next call takes the Parsed branch to
				// look up the plane.
				isResolved = false;
				state = ParseState.Parsed;
				break;
			}
			case ParseState.Parsed:
				// The as cast gives null both when the id is absent and when the item is not a
				// MeshStepData; either way the item stays Parsed and a later call retries.
				plane = FindById(referenceId, itemTable) as MeshStepData;
				if (plane != null)
				{
					isResolved = true;
					state = ParseState.Resolved;
				}
				break;
			case ParseState.Resolved:
				isResolved = true;
				break;
			}
		}

		/// <summary>
		/// Writes the plane's summary first to get the number that this record refers to, so plane
		/// must be non-null, meaning resolved or made by the direction constructor.
		/// </summary>
		internal int PrintSummary()
		{
			int num = plane.WriteSummary();
			string text = string.Empty;
			int result = FileExporter.BeginRecord(StringTable.erk(-510230004), ref text);
			// Offset and scale are formatted with the invariant culture, so the decimal separator
			// does not depend on the machine's locale.
			string value = string.Format(StringTable.erk(-510230187), num, offset.ToString(StringTable.erk(-510224431), System.Globalization.CultureInfo.InvariantCulture.NumberFormat), scale.ToString(StringTable.erk(-510224431), System.Globalization.CultureInfo.InvariantCulture.NumberFormat));
			text += value;
			FileExporter.GetWriter().WriteLine(text);
			// Returns the value from BeginRecord, not the plane's number.
			return result;
		}
	}
