/*
 * Serves byte entries stored in the current license as streams addressed by URI. The host picks
 * one of two stores and the path, minus its leading slashes, names the entry. Returns null when
 * there is no context or license, the host is unknown, or no entry exists.
 */
using System;

internal sealed class LicensedStreamResolver : StreamResolver
{
    [System.Runtime.CompilerServices.SpecialName]
    public string Scheme()
    {
        return StringTable.erk(-510134746);
    }

    [System.Runtime.CompilerServices.SpecialName]
    public bool IsAvailable()
    {
        return true;
    }

    public bool IsAvailable(System.Uri uri)
    {
        Guard.fkc(uri, StringTable.erk(-510134741));
        return true;
    }

    public System.IO.Stream OpenLicensedStream(System.Uri uri, SecureLicenseContext context)
    {
        Guard.fkc(uri, StringTable.erk(-510134741));

        if (context == null)
            context = SecureLicenseContext.GetCurrent();

        if (null == context || null == context.GetCurrentOrFallbackLicense())
            return null;

        DeployLX.Licensing.v5.SecureLicense license = context.GetCurrentOrFallbackLicense();

        int start = 0;
        // Skips any mix of leading '/' and '\', so a LocalPath of "//a/b" gives the name "a/b".
        for (; uri.LocalPath.Length > start && (uri.LocalPath[start] == '/' || uri.LocalPath[start] == '\\'); start++) {}

        string name = uri.LocalPath.Substring(start);

        byte[] data;

        // Hosts are compared ignoring case; the second host also requires gjg to be non-null.
        if (string.Compare(uri.Host, StringTable.erk(-510134735), true) == 0)
        {
            data = license.gjo().geg(name);
        }
        else if (null != license.gjg() && string.Compare(uri.Host, StringTable.erk(-510134781), true) == 0)
        {
            data = license.gjg().gdq().geg(name);
        }
        else
        {
            return null;
        }

        if (null != data) return new System.IO.MemoryStream(data);

        return null as System.IO.Stream;
    }

    public System.IO.Stream OpenStream(System.Uri uri)
    {
        return OpenLicensedStream(uri, SecureLicenseProvider.GetCurrentContext());
    }
}
