/*
 * A license limit that passes when the running executable's name is in a configured list, or
 * otherwise when the detected run mode shares a flag with the configured mode. Validate logs a
 * specific failure and returns Invalid when the check fails, while Evaluate fails quietly with
 * Custom. The mode and the name list are saved to and read from XML as an attribute and child
 * elements.
 */
using System;
using System.Windows.Forms;
using DeployLX.Licensing.v5;
using System.Reflection;
using System.IO;
using Microsoft.Win32;
using System.Runtime.CompilerServices;
using System.Xml;

[Serializable]
internal sealed class ProcessLimit : Limit
{
    private StringCollection processNames;
    private LicenseMode
        mode;

    public ProcessLimit()
    {
        processNames = new StringCollection();
        // Edits to the name list are forwarded through gen with a fixed property name.
        processNames.gre(new ChangeHandler(OnProcessNamesChanged));
    }

    private void OnProcessNamesChanged(object sender, ChangeEventArgs args) { gen(sender, StringTable.erk(-510182456), args); }

    public StringCollection GetProcessNames() { return processNames; }
    public LicenseMode GetMode() { return mode; }
    public void SetMode(LicenseMode value)
    {
        // gen() runs on every call, but the named notification is raised only when the value
        // actually changes.
        gen();
        if (mode != value)
        {
            mode = value;
            gen(StringTable.erk(-510137976));
        }
    }

    [SpecialName]
    public override string GetDisplayName() { return ReportHelper.FormatMessage(StringTable.erk(-510182617), new object[] {}); }
    [SpecialName]
    public override string GetCategory() { return StringTable.erk(-510133503); }
    [SpecialName]
    public override string __n79d35aefad86367a0244f00e() { return mode.ToString(); }

    protected LicenseMode DetermineMode(SecureLicenseContext validator)
    {
        #region Executable
        if (processNames.Count > 0)
        {
            Assembly entryAssembly = Assembly.GetEntryAssembly();
            string executable = null;

            // The executable name comes from the entry assembly's file name without extension,
            // falling back to the first command-line argument when that is null or empty;
            // exceptions during the fallback are swallowed, and a null name skips the list check.
            if (entryAssembly != null)
                executable = Path.GetFileNameWithoutExtension(entryAssembly.Location);

            if ((executable == null) || (executable.Length == 0))
            {
                #region Get Command Line Args
                try
                {
                    executable = Environment.GetCommandLineArgs()[0];
                    if ((executable != null) && (executable.Length == 0))
                        executable = null;
                    else
                        executable = Path.GetFileNameWithoutExtension(executable);
                }
                catch { }
                #endregion
            }

            if (executable != null)
            {
                foreach (string exe in processNames)
                {
                    // Names match case-insensitively, either exactly or when the listed name is
                    // the executable name followed by a fixed four-character suffix; for example,
                    // a listed name of ten characters matches a six-character executable equal to
                    // its first six.
                    if (string.Compare(exe, executable, true) == 0)
                        return LicenseMode.Custom;
                    else if ((exe.Length > 4) && (string.Compare(exe, exe.Length - 4, StringTable.erk(-510163750), 0, 4, true) == 0) &&
                        (exe.Length - 4 == executable.Length) &&
                        (string.Compare(exe, 0, executable, 0, executable.Length, true) == 0))
                        return LicenseMode.Custom;
                }
            }
        }

        // mode of execution = service or not service 
        if (validator.IsDesignMode())
            return LicenseMode.NTService;
        else return LicenseMode.NotService;

        #endregion
    }

    protected bool CheckMode(SecureLicenseContext validator, bool highIntensity)
    {
        // Modes are combined as bit flags: the check passes as soon as the detected mode and the
        // configured mode share any bit.
        if ((DetermineMode(validator) & mode) != 0)
            return true;

        // Failures are logged only in the high-intensity path, with one message for a mode of
        // exactly NotService, one with the formatted mode when NotService is not among the flags,
        // and one otherwise.
        if (highIntensity)
        {
            if (mode == LicenseMode.NotService)
                validator.LogValidationFailure(StringTable.erk(-510182649), this, new object[0]);
            else if ((mode & LicenseMode.NotService) == 0)
                validator.LogValidationFailure(StringTable.erk(-510182558), this, new object[] { CryptoHelper.fop(mode, null) });
            else
                validator.LogValidationFailure(StringTable.erk(-510182589), this, new object[0]);
        }

        return false;
    }

    public override ValidationResult Validate(SecureLicenseContext validator)
    {
        if (CheckMode(validator, true))
            return base.Validate(validator);

        return ValidationResult.Invalid;
    }

    public override ValidationOutcome Evaluate(SecureLicenseContext validator)
    {
        if (!CheckMode(validator, false))
            return ValidationOutcome.Custom;

        return base.Evaluate(validator);
    }

    protected override bool WriteXmlContent(XmlWriter writer, SaveFormat bnToSerialize)
    {
        // A zero mode writes no attribute, and reading a missing attribute gives NotSet.
        if ((int)mode != 0)
            writer.WriteAttributeString(StringTable.erk(-510182749), ((int)mode).ToString());

        processNames.gnh(writer, null, StringTable.erk(-510133503), StringTable.erk(-510160389));
        return true;
    }

    protected override bool ReadXmlContent(XmlReader reader)
    {
        // The list is cleared first so a repeated read replaces rather than appends.
        processNames.Clear();
        string attr = reader.GetAttribute(StringTable.erk(-510182749));
        if (attr != null)
            mode = (LicenseMode)CryptoHelper.foz(attr);
        else
            mode = LicenseMode.NotSet;

        // An empty element is consumed with a single Read and leaves the names empty.
        if (reader.IsEmptyElement)
        {
            reader.Read();
            return true;
        }

        reader.Read();
        while (!reader.EOF)
        {
            if (reader.IsStartElement())
            {
                string name = reader.Name;
                if (name == StringTable.erk(-510133503))
                {
                    // Continuing without an explicit Read relies on these readers advancing past
                    // what they consume; a false result from either aborts the whole read.
                    if (processNames.__n1c72181cf41591ac71ccf8b8(reader, null, StringTable.erk(-510133503), StringTable.erk(-510160389), false))
                        continue;
                    return false;
                }
                else if (name == StringTable.erk(-510152817))
                {
                    if (gep(reader))
                        continue;
                    return false;
                }
                else
                {
                    reader.Skip();
                }
            }
            else
            {
                // The first node that is not a start element, normally the closing tag, is
                // consumed and ends the loop.
                reader.Read();
                break;
            }
        }

        return true;
    }
}
