/// <summary>
/// Holds a text value and a boolean flag; the constructor sets both through their setters, and the
/// getters return them unchanged.
/// </summary>
internal sealed class LabeledFlag
{
    private string LicenseFile;
    private bool Redirect;

    public LabeledFlag(string licenseFile, bool redirect)
    {
        SetText(licenseFile);
        SetFlag(redirect);
    }

    public string GetText()
    {
        return LicenseFile;
    }

    public void SetText(string value)
    {
        LicenseFile = value;
    }

    public bool GetFlag()
    {
        return Redirect;
    }

    public void SetFlag(bool value)
    {
        Redirect = value;
    }
}
