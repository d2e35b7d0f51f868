/*
 * A DeployLX limit whose label reflects the host environment. Validate reads an environment value
 * from LicenseStateProvider.fmw. Unknown or Error maps to the first label, values above 2 to the
 * third, and the rest to the second; it then defers to the base validation. Before any validation,
 * GetLabel falls back to the first label.
 */
using System;
using System.Xml;

using System.Xml.Serialization;
using System.Runtime.CompilerServices;
using devDept.Graphics;
using DeployLX.Licensing.v5;
using System.Collections.Generic;

[Serializable()]
internal sealed class LicenseLimit : DeployLX.Licensing.v5.Limit
{
    /// <summary>
    /// The three labels, in the order GetValidLabels reports them; Validate always sets label to
    /// one of these.
    /// </summary>
    private static readonly List<string> validLabels;
    private string label;

    static LicenseLimit()
    {
        validLabels = new List<string>();

        validLabels.Add(StringTable.erk(-510191408));
        validLabels.Add(StringTable.erk(-510191582));
        validLabels.Add(StringTable.erk(-510191563));
    }

    [System.Runtime.CompilerServices.SpecialName]
	public override string GetDescription()
    {
        return ReportHelper.FormatMessage(StringTable.erk(-510191609), new object[0]);
    }

    [System.Runtime.CompilerServices.SpecialName]
	public override string GetCategory()
    {
        return StringTable.erk(-510191506);
    }

    [System.Runtime.CompilerServices.SpecialName]
	public override string GetLabel()
    {
        return label ?? StringTable.erk(-510191408);
    }

    [System.Runtime.CompilerServices.SpecialName]
	public override IList<string> GetValidLabels()
    {
        return validLabels;
    }

	/// <summary>
	/// Returns null for Unknown or Error so Validate can tell an undecided state from false;
	/// otherwise compares the integer value, so 3 gives true and 2 gives false.
	/// </summary>
	protected bool? EvaluateLicense(SecureLicenseContext context)
    {
        HostEnvironment environment = (HostEnvironment)LicenseStateProvider.fmw();

        if(environment == HostEnvironment.Unknown || environment == HostEnvironment.Error)
        {
            return null;
        }

        return ((int)environment > 2);
    }

    public override ValidationResult Validate(SecureLicenseContext context)
    {
        bool? result = EvaluateLicense(context);

        if(!result.HasValue)
        {
            label = StringTable.erk(-510191408);
        }
        else
        {
            label = result.Value ? StringTable.erk(-510191563) : StringTable.erk(-510191582);
        }

        return base.Validate(context);
    }

    protected override bool WriteExtras(XmlWriter writer, SaveFormat format)
    {
        // Only the signing format triggers gen; other formats add nothing, but all formats return
        // true.
        if (format == SaveFormat.Signing)
        {
            this.gen(DeployLX.Licensing.v5.SecureLicense.gim);
        }

        return true;
    }

     protected override bool ReadExtras(XmlReader reader)
    {
        return this.gfa(reader);
    }

    public sealed class LimitPlaceholder
    {
    }
}
