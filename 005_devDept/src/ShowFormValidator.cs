/*
 * Acts as a DeployLX license limit that decides when a licensing form is shown, shows it during
 * validation, and stores its settings as XML attributes. Every setter calls gen() first and calls
 * gen with a name only when the value actually changes. Validate shows the form when cyw and the
 * context allow it, and turns the form's result into a validation result. Otherwise it rejects the
 * license when the base status is invalid or expired. GetEffectiveStatus and ShouldShowForm both
 * branch on showOption, and a numeric value of 0 turns the form off in both.
 */
using DeployLX.Licensing.v5;
using System.Xml;

internal sealed class ShowFormValidator : ILicensedLimit, ILimitHost
{
    public sealed class ReservedState
    {

    }

    private string label;
    private string header;
    private string helpUrl;
    /// <summary>
    /// These defaults must match the ones ReadXml assumes when an attribute is absent and the ones
    /// WriteXml leaves out; otherwise a save followed by a load would change the value.
    /// </summary>
    private DeployLX.Licensing.v5.ShowFormOption showOption = DeployLX.Licensing.v5.ShowFormOption.Always;
    private bool showOnLaunch = true;
    private string message;
    private string subtitle;
    private int retryCount;
    private bool isDisabled;
    private bool allowSkip = true;
    private bool allowClose = true;

    public ShowFormValidator() : base()
    {
       
    }

    public string Message() {
        return message;
    }

    /// <summary>
    /// The value passed to ByteEncoder.dya runs before the comparison, even when it is unchanged.
    /// The name given to gen matches, in PascalCase, the XML attribute the field is stored under
    /// (message is stored as skin). The same holds for every setter, so rename both together.
    /// </summary>
    public void Message(string value) {
        gen();
        if (message != value) {
            ByteEncoder.dya(value, true);
            
            message = value;
            gen("Skin");
        }
    }

    public int RetryCount() {
        return retryCount;
    }

    public void RetryCount(int value) {
        gen();
        // Guard.fkd receives the value, 0 and the property name before any comparison, so it runs
        // even when the value does not change.
        Guard.fkd(value, 0, "Timeout");
        if (retryCount != value) {
            retryCount = value;
            gen("Timeout");
        }
    }

    public override string GetElementName()
    {
        return ReportHelper.FormatMessage("Title", new object[0]);
    }

    public bool AllowSkip() {
        return allowSkip;
    }

    public void AllowSkip(bool value) {
        gen();
        if (allowSkip != value) {
            allowSkip = value;
            gen("PromptOnInvalid");
        }
    }

    public bool IsDisabled() {
        return isDisabled;
    }

    public void IsDisabled(bool value) {
        gen();
        if (isDisabled != value) {
            isDisabled = value;
            gen("ShowCaption");
        }
    }

    public string HelpUrl() {
        return helpUrl;
    }

    public void HelpUrl(string value) {
        gen();
        if (helpUrl != value) {
            ByteEncoder.dya(value, true);
           
            helpUrl = value;
            gen("Message");
        }
    }

    public override bool ShouldPersist()
    {
        return true;
    }

    public string Subtitle() {
        return subtitle;
    }

    public void Subtitle(string value) {
        gen();
        if (subtitle != value) {
            ByteEncoder.dya(value, true);
           
            subtitle = value;
            gen("TimeoutMessage");
        }
    }

    /// <summary>
    /// The same string is the key passed to geo in Validate and to gen in ShouldShowForm.
    /// </summary>
    public override string TypeName()
    {
        return "xtrlicctrl";
    }

    public string Header() {
        return header;
    }

    public void Header(string value) {
        gen();
        if (header != value) {
            ByteEncoder.dya(value, true);
           
            header = value;
            gen("Title");
        }
    }

    public DeployLX.Licensing.v5.ShowFormOption ShowOption() {
        return showOption;
    }

    public void ShowOption(DeployLX.Licensing.v5.ShowFormOption value) {
        gen();
        if (showOption != value) {
            showOption = value;
            gen("ShowForm");
        }
    }

    public bool ShowOnLaunch() {
        return showOnLaunch;
    }

    public void ShowOnLaunch(bool value) {
        gen();
        if (showOnLaunch != value) {
            showOnLaunch = value;
            gen("ShowProxy");
        }
    }

    public string Label() {
        return label;
    }

    public void Label(string value) {
        gen();
        if (label != value) {
            label = value;
            gen("Logo");
        }
    }

    public bool AllowClose() {
        return allowClose;
    }

    public void AllowClose(bool value) {
        gen();
        if (allowClose != value) {
            allowClose = value;
            gen("PromptOnTampering");
        }
    }

    /// <summary>
    /// The finally block runs on every exit, including the early returns from the form branch, so
    /// geo is called whenever __n1e8e1f2e6f71a000c2875f62 returns true after validation.
    /// </summary>
    public override DeployLX.Licensing.v5.ValidationResult Validate(SecureLicenseContext validator)
    {
        try {
            if (cyw(validator)) {
                if (validator.CanShowUi()) {
                    // Retry asks the caller to validate again. Success turns off further showing
                    // and defers to the base check. Failure and Closed turn off showing and log a
                    // failure. Any other result falls through to the status check below.
                    switch (__n4118cae082bffbab95c99d52(validator, "LicenseControl/form")) {
                        case ActionResult.Retry:
                            return DeployLX.Licensing.v5.ValidationResult.Retry;
                        case ActionResult.Success:
                            validator.SetSuppressShow(true);
                            return base.Validate(validator);
                        case ActionResult.Failure:
                        case ActionResult.Closed:
                            validator.SetSuppressShow(true);
                            return validator.LogValidationFailure("Utility/clientExited", this, new object[0]);
                    }
                }
            }

            // Reached when the form was not shown or returned an unlisted result. An invalid or
            // expired base status fails validation here.
            if (!IsValidStatus(validator)) {
                validator.LogValidationFailure("Control/noForm", this, new object[0]);
                return DeployLX.Licensing.v5.ValidationResult.Invalid;
            }

            return base.Validate(validator);
        }
        finally {
            if (__n1e8e1f2e6f71a000c2875f62()) {
                geo("xtrlicctrl", true, aae.SharedOrUser);
            }
        }
    }

    /// <summary>
    /// A showOption of 0 passes the base status through, and Always reports Expired in every case.
    /// For other options, a base status that is not valid becomes Expired only for AfterExpires,
    /// and a valid one becomes Expired only for BeforeExpires. Example: BeforeExpires with a valid
    /// base status yields Expired.
    /// </summary>
    public override ValidationOutcome GetEffectiveStatus(SecureLicenseContext validator)
    {
        if ((int)showOption == 0)
            return base.GetEffectiveStatus(validator);

        if (showOption == DeployLX.Licensing.v5.ShowFormOption.Always)
            return ValidationOutcome.Expired;

        ValidationOutcome result = base.GetEffectiveStatus(validator);
        if (result != ValidationOutcome.Valid) {
            if (showOption == DeployLX.Licensing.v5.ShowFormOption.AfterExpires)
                return ValidationOutcome.Expired;
            else
                return result;
        }

        if (showOption == DeployLX.Licensing.v5.ShowFormOption.BeforeExpires)
            return ValidationOutcome.Expired;
        else
            return result;
    }

    /// <summary>
    /// Checks the base status, not the adjusted one from GetEffectiveStatus, so the showOption
    /// overrides there cannot make this fail.
    /// </summary>
    public bool IsValidStatus(SecureLicenseContext validator) {
        ValidationOutcome state = base.GetEffectiveStatus(validator);
        if (state == ValidationOutcome.Invalid || state == ValidationOutcome.Expired)
            return false;

        return true;
    }

    /// <summary>
    /// The checks run in order. A value of 0 never shows the form. allowSkip with a read-only
    /// context turns showing off for that context. Always shows unless showOnLaunch is set and
    /// __n1e8e1f2e6f71a000c2875f62 returns true. FirstTimeAndExpires shows while gen returns false
    /// for its key. After that, a valid base status shows only for BeforeExpires, and an invalid or
    /// expired one shows for AfterExpires and FirstTimeAndExpires.
    /// </summary>
    protected override bool ShouldShowForm(SecureLicenseContext validator)
    {
        if ((int)showOption == 0)
            return false;

        if (allowSkip && validator.IsReadOnly()) {
            validator.SetSuppressShow(true);
            return false;
        }

        if (showOption == DeployLX.Licensing.v5.ShowFormOption.Always) {
            if (!showOnLaunch)
                return true;
            else
                return !__n1e8e1f2e6f71a000c2875f62();
        }
        
        if (showOption == DeployLX.Licensing.v5.ShowFormOption.FirstTimeAndExpires && !(bool)gen("xtrlicctrl", false, aae.SharedOrUser))
            return true;

        // Check for valid license
        if (IsValidStatus(validator))
            return showOption == DeployLX.Licensing.v5.ShowFormOption.BeforeExpires;
        else
            return showOption == DeployLX.Licensing.v5.ShowFormOption.AfterExpires || showOption == DeployLX.Licensing.v5.ShowFormOption.FirstTimeAndExpires;
    }

    /// <summary>
    /// An absent attribute resets its field to the default rather than keeping the current value,
    /// so reading replaces the whole state. Numeric attributes go through CryptoHelper.foz. The
    /// base class then reads its own part, and gfa runs only if that succeeds.
    /// </summary>
    protected override bool ReadXml(XmlReader reader)
    {
        label = reader.GetAttribute("logo");
        header = reader.GetAttribute("title");
        helpUrl = reader.GetAttribute("message");
        message = reader.GetAttribute("skin");
        subtitle = reader.GetAttribute("timeoutmessage");

        string val = reader.GetAttribute("showform");
        if (val != null)
            showOption = (DeployLX.Licensing.v5.ShowFormOption)CryptoHelper.foz(val);
        else
            showOption = DeployLX.Licensing.v5.ShowFormOption.Always;

        // These flags stay true unless the attribute is exactly "false", while isDisabled becomes
        // true only for exactly "true"; other spellings or cases fall back to the default.
        showOnLaunch = !(reader.GetAttribute("showproxy") == "false");
        isDisabled = reader.GetAttribute("showcaption") == "true";
        allowSkip = !(reader.GetAttribute("promptoninvalid") == "false");
        allowClose = !(reader.GetAttribute("promptontampering") == "false");

        val = reader.GetAttribute("timeout");
        if (val != null)
            retryCount = CryptoHelper.foz(val);
        else
            retryCount = 0;

        if (!base.ReadXml(reader))
            return false;

        return gfa(reader);
    }

    /// <summary>
    /// Writes only values that differ from ReadXml's defaults, so a default round-trips as a
    /// missing attribute and a null string reads back as null. showOption is written as its integer
    /// value, which ReadXml reads back through CryptoHelper.foz.
    /// </summary>
    protected override bool WriteXml(XmlWriter writer, SaveFormat dls)
    {
        if (label != null)
            writer.WriteAttributeString("logo", label);

        if (showOption != DeployLX.Licensing.v5.ShowFormOption.Always)
            writer.WriteAttributeString("showform", ((int)showOption).ToString());

        if (isDisabled)
            writer.WriteAttributeString("showcaption", "true");

        if (!showOnLaunch)
            writer.WriteAttributeString("showproxy", "false");

        if (header != null)
            writer.WriteAttributeString("title", header);

        if (helpUrl != null)
            writer.WriteAttributeString("message", helpUrl);

        if (message != null)
            writer.WriteAttributeString("skin", message);

        if (subtitle != null)
            writer.WriteAttributeString("timeoutmessage", subtitle);

        if (!allowClose)
            writer.WriteAttributeString("promptontampering", "false");

        if (retryCount != 0)
            writer.WriteAttributeString("timeout", retryCount.ToString());

        if (!allowSkip)
            writer.WriteAttributeString("promptoninvalid", "false");
                    
        return base.WriteXml(writer, dls);
    }

    /// <summary>
    /// This limit supplies its own forms only when indexing __ndb19097ae6f06f62ac0baca6() by mode
    /// gives null. In that case "expire" builds a LicenseDialog that is told whether the base
    /// status is not valid, and null or "form" builds yi(this). Every other case goes to the base.
    /// </summary>
    protected override ThemedFormBase ResolveService(string mode, SecureLicenseContext validationParams)
    {
        if (__ndb19097ae6f06f62ac0baca6()[mode] == null) {
            switch (mode) {
                case "expire":
                    return new LicenseDialog(!IsValidStatus(validationParams), geu().gff(typeof(ILimitCounter), true));
                case null:
                case "form":
                    return new yi(this);
            }
        }
        return base.ResolveService(mode, validationParams);
    }
}
