using System;

/// <summary>
/// Serializable validation rule whose behaviour hinges on dzz(context). When it is true, Validate
/// logs a low-severity failure and GetOutcome returns Invalid. When it is false, both defer to the
/// base class.
/// </summary>
[global::System.Serializable]
internal sealed class TrialCheck : ue
{
	public TrialCheck()
	{
	}

	public override string GetDisplayName()
	{
		return ReportHelper.FormatMessage(StringTable.erk(-510140517));
	}

	public override string GetDescription()
	{
		return StringTable.erk(-510134188);
	}

	public override DeployLX.Licensing.v5.ValidationResult Validate(SecureLicenseContext context)
	{
		if (!dzz(context))
		{
			return base.Validate(context);
		}
		return context.LogValidationFailure(StringTable.erk(-510140421), this, null, DeployLX.Licensing.v5.ErrorSeverity.Low);
	}

	public override ValidationOutcome GetOutcome(SecureLicenseContext context)
	{
		if (dzz(context))
		{
			return ValidationOutcome.Invalid;
		}
		return base.GetOutcome(context);
	}
}
