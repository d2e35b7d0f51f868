/*
 * Static access to one shared LicenseResolver, created once from a StringTable key; the formatting
 * and reporting calls forward to its dfp overloads with true as the second argument.
 */
using System.Windows.Forms;
using System.Xml.Serialization;
using System.Resources;

internal sealed class ReportHelper
{
    private ReportHelper() {}

    private static readonly LicenseResolver resolver = new LicenseResolver(StringTable.erk(-510140457));

    public static LicenseResolver GetInstance() { return resolver; }

    public static string FormatMessage(string format, object[] args) { return resolver.dfp(format, true, args); }

    public static void Report(object source, bool flag, object[] args) { resolver.dfp(source, true, flag, args); }

    public static void ReportControl(Control source, bool flag, object[] args) { resolver.dfp(source, true, flag, args); }
}
