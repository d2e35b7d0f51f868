using System;
using System.Windows.Forms;
using System.Security.Cryptography;
using DeployLX.Licensing.v5;

/// <summary>
/// FeatureBitLimit defines access to the features of Eyeshot Control.
/// </summary>
internal sealed class FeatureBitLimit : Limit
{

	#region Fields

	private bool not;
	private PlatformFlags modulesAllowed;
	private FeatureFlags renderingObjects;
	private FeatureLimit maximumVertices;
	private string maximumVerticesName;

	#endregion

	#region Constructors

	/// <summary>
	/// It creates an instance of the FeatureBitLimit class.
	/// </summary>
	public FeatureBitLimit()
	{
	}

	#region Overrides

	public override string Name
	{
		get
		{
			return ReportHelper.FormatMessage(StringTable.GetString(-510162240), new object[0]);
		}
	}

	public override string Category
	{
		get { return "devDept.Eyeshot.Control.ControlLicense"; }
	}

	#endregion

	#endregion

	#region Properties

	/// <summary>
	/// Gets a value indicating whether the limit is inverted.
	/// If true, the limit is valid when implicit license conditions ARE NOT met.
	/// </summary>
	public bool GetNegate()
	{
		return not;
	}

	/// <summary>
	/// Sets a value indicating whether the limit is inverted.
	/// </summary>
	public void SetNegate(bool value)
	{
		if (this.not == value)
			return;

		this.OnLimitChanging();
		this.not = value;
		this.OnLimitChanged("NOT");
	}

	/// <summary>
	/// Gets the platforms that the limit grants access to.
	/// </summary>
	public PlatformFlags GetPlatformMask()
	{
		return modulesAllowed;
	}

	/// <summary>
	/// Sets the platforms that the limit grants access to.
	/// </summary>
	public void SetPlatformMask(PlatformFlags value)
	{
		if (modulesAllowed == value)
			return;

		OnLimitChanging();
		modulesAllowed = value;
		OnLimitChanged("ModulesAllowed");
	}

	/// <summary>
	/// Gets the features that the limit grants access to.
	/// </summary>
	public FeatureFlags GetFeatureMask()
	{
		return renderingObjects;
	}

	/// <summary>
	/// Sets the features that the limit grants access to.
	/// </summary>
	public void SetFeatureMask(FeatureFlags value)
	{
		if (this.renderingObjects == value)
			return;

		this.OnLimitChanging();
		this.renderingObjects = value;
		this.OnLimitChanged("RenderingRestrictions");
	}

	/// <summary>
	/// Gets the FeatureLimit that the feature mask is checked against.
	/// </summary>
	public FeatureLimit GetFeatureLimit()
	{
		// The FeatureLimit is resolved lazily by name from Parent.Features and cached. It stays
		// null while there is no Parent or no entry of that type.
		if (this.maximumVertices == null && this.maximumVerticesName != null && this.Parent != null)
			this.maximumVertices = this.Parent.Features[this.maximumVerticesName] as FeatureLimit;

		return this.maximumVertices;
	}

	/// <summary>
	/// Sets the FeatureLimit that the feature mask is checked against.
	/// </summary>
	public void SetFeatureLimit(FeatureLimit value)
	{
		// This is a reference comparison, so an equal but distinct instance still counts as a
		// change.
		if ((object)this.maximumVertices == (object)value)
			return;

		this.OnLimitChanging();
		this.maximumVertices = value;
		// The name is kept in step with the object so that WriteXml can persist it. Both change
		// events are raised.
		this.maximumVerticesName = (value == null) ? null : value.Name;
		this.OnLimitChanged("MaximumVertices");
		this.OnLimitChanged("MaximumVerticesName");
	}

	#endregion

	#region Methods

	/// <summary>
	/// Returns a String that represents this limit.
	/// </summary>
	public override string SummaryText
	{
		get
		{
			int reN = 0;
			int rT = (int)this.GetFeatureMask();
			string r1 = string.Empty;
			int i = 0;
			// Bit position i indexes VerticesAllowed.Values. For example, a mask of 4 sets only
			// bit 2, giving reN = 1 and r1 = Values[2]. A negative mask (top bit set) skips this
			// loop.
			for (; rT > 0; rT >>= 1)
			{
				if ((rT & 1) == 1)
				{
					reN++;
					if (this.GetFeatureLimit() != null)
						r1 = this.GetFeatureLimit().VerticesAllowed.Values[i];
				}

				i++;
			}

			i = 0;
			rT = (int)this.GetPlatformMask();
			// Platform bits continue the same count, indexing ModuleNames instead. A name is shown
			// only when exactly one bit is set across both masks.
			for (; rT > 0; rT >>= 1)
			{
				if ((rT & 1) == 1)
				{
					reN++;
					if (this.Parent.Options.ModuleNames.Count > i)
						r1 = this.Parent.Options.ModuleNames[i];
				}

				i++;
			}

			if (reN == 1 && r1 != string.Empty)
				return r1;
			else
				return string.Format("{0} Feature", reN);
		}
	}

	/// <summary>
	/// Gets the Name of the FeatureLimit that the feature mask is checked against.
	/// </summary>
	public string GetFeatureName()
	{
		return this.maximumVerticesName;
	}

	/// <summary>
	/// Sets the Name of the FeatureLimit that the feature mask is checked against.
	/// </summary>
	public void SetFeatureName(string value)
	{
		if (this.maximumVerticesName == value)
			return;

		this.OnLimitChanging();
		this.maximumVerticesName = value;
		// Dropping the cached object forces the next GetFeatureLimit to resolve the new name.
		this.maximumVertices = null;
		this.OnLimitChanged("MaximumVerticesName");
	}

	/// <summary>
	/// Saves the limit properties to an XML stream.
	/// </summary>
	/// <param name="writer"></param>
	/// <param name="mode"></param>
	/// <returns></returns>
	protected override bool WriteXml(System.Xml.XmlWriter writer, SaveFormat mode)
	{
		// In Secure mode the signed property is flagged as changed before the attributes are
		// written.
		if (mode == SaveFormat.Secure)
			this.OnLimitChanged(SecureLicense.SignedProperty);

		// Zero masks and a false NOT are omitted. ReadXml maps missing attributes back to zero and
		// false, so the round trip holds.
		if (this.modulesAllowed != 0)
			writer.WriteAttributeString("ModulesAllowed", ((int)this.modulesAllowed).ToString());

		if (this.maximumVerticesName != null)
			writer.WriteAttributeString("MaximumVertices", this.maximumVerticesName);

		if (this.renderingObjects != 0)
			writer.WriteAttributeString("RenderingRestrictions", ((int)this.renderingObjects).ToString());

		if (not)
			writer.WriteAttributeString("NOT", "true");

		return true;
	}

	/// <summary>
	/// Restores the limit properties from an XML stream.
	/// </summary>
	/// <param name="reader"></param>
	/// <returns></returns>
	protected override bool ReadXml(System.Xml.XmlReader reader)
	{
		string temp = reader.GetAttribute("ModulesAllowed");
		this.modulesAllowed = (PlatformFlags)((temp == null) ? 0 : CryptoHelper.ParseInt(temp));

		this.maximumVerticesName = reader.GetAttribute("MaximumVertices");
		// The cache is cleared because Parent may not be set yet. Resolution waits until
		// GetFeatureLimit is called.
		this.maximumVertices = null;

		temp = reader.GetAttribute("RenderingRestrictions");
		this.renderingObjects = (FeatureFlags)((temp == null) ? 0 : CryptoHelper.ParseInt(temp));

		// Only the exact string "true" sets the inversion.
		this.not = reader.GetAttribute("NOT") == "true";

		return this.OnRestoreLimits(reader);
	}

	#endregion

	#region ByEditions

	/// <summary>
	/// Checks if the feature and platform masks are granted.
	/// </summary>
	/// <param name="context"></param>
	/// <param name="featureLimit"></param>
	/// <returns></returns>
	protected bool Matches(SecureLicenseContext context, FeatureLimit featureLimit)
	{
		// A feature mask needs a resolved FeatureLimit. Without one the rule cannot match.
		if ((int)this.GetFeatureMask() != 0)
		{
			if (featureLimit == null)
				return false;

			if (!featureLimit.IsValid(this.GetFeatureMask(), false))
				return false;
		}

		if ((int)this.GetPlatformMask() != 0)
		{
			if (this.Parent == null)
				return false;

			if (!this.Parent.ModuleIsValid(this.GetPlatformMask()))
				return false;
		}

		// A limit with both masks zero never matches, so it passes unless NOT is set.
		if ((int)this.GetPlatformMask() == 0 && (int)this.GetFeatureMask() == 0)
			return false; //Neither Modules nor Rendering

		return true;
	}

	/// <summary>
	/// Validates the limit in the given context and returns the outcome in a ValidationResult object.
	/// </summary>
	/// <param name="context"></param>
	/// <returns></returns>
	public override ValidationResult Validate(SecureLicenseContext context)
	{
		bool bo = Matches(context, GetFeatureLimit());
		if (this.not)
			bo = !bo;

		// When the outcome, after the NOT inversion, is false, the limit does not constrain the
		// license and returns Valid at once. The base rules run only when the masks match.
		if (!bo)
			return ValidationResult.Valid;
		else
			return base.Validate(context);

	}

	/// <summary>
	/// Checks the limit in the given context and returns the outcome in a ValidationResult object.
	/// </summary>
	/// <param name="context"></param>
	/// <returns></returns>
	public override ValidationResult Check(SecureLicenseContext context)
	{
		bool bo = Matches(context, GetFeatureLimit());
		if (this.not)
			bo = !bo;

		if (!bo)
			return ValidationResult.Valid;
		else
			return base.Check(context);

	}

	#endregion
}
