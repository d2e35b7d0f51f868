/*
 * Lets validation pass only when the local machine has an IP address inside one of a collection of
 * allowed ranges. Each of the three validation methods first calls CheckHostAllowed and falls back
 * to the base validation only on a match; otherwise it returns Invalid. The resolved host entry is
 * cached in the context's state table, and the ranges are read from and written to XML.
 */
using System;
using System.Xml;
using System.Xml.Serialization;
using Microsoft.Win32;
using System.Net;
using DeployLX.Licensing.v5;
using System.Runtime.CompilerServices;
using System.Net.NetworkInformation;

[global::System.Serializable]
sealed class IPRangeLimit : Limit
{
    private IPRangeCollection ranges = new IPRangeCollection();

    public IPRangeLimit()
        : base()
    {
        // OnRangesChanged is wrapped in a ChangeHandler and handed to gre on the owned collection.
        ranges.gre(new ChangeHandler(this.OnRangesChanged));
    }

    void OnRangesChanged(object a, ChangeEventArgs b)
    {
        gen(a, StringTable.erk(-510135054), b);

        // The event args are passed to giu only when this accessor returns non-null.
        if (this.__n209aa0d36c98d1ee509f7010() != null)
            this.__n209aa0d36c98d1ee509f7010().giu(b);
    }

    public IPRangeCollection GetAllowedRanges()
    {
        return this.ranges;
    }

    [SpecialName]
    public override string GetDisplayName()
    {
        return ReportHelper.FormatMessage(StringTable.erk(-510135097), new object[0]);
    }

    [SpecialName]
    public override string GetIdentifier()
    {
        return StringTable.erk(-510135078);
    }

    public override ValidationResult ValidateWithReport(SecureLicenseContext a)
    {
        return this.CheckHostAllowed(a, true) ? base.ValidateWithReport(a) : ValidationResult.Invalid; 
    }

    protected bool CheckHostAllowed(SecureLicenseContext a, bool b)
    {
        try
        {
            // The cache key is ger() plus a fixed suffix. A miss, or a value that is not an
            // IPHostEntry, triggers a fresh lookup that is then stored for later checks on the
            // same context.
            IPHostEntry g = a.GetStateTable()[this.ger() + StringTable.erk(-510135253)] as IPHostEntry;
            if (g == null)
            {
#pragma warning disable CS0618 // Type or member is obsolete
                g = Dns.Resolve(Environment.MachineName);
#pragma warning restore CS0618 // Type or member is obsolete
                a.GetStateTable()[this.ger() + StringTable.erk(-510135253)] = g;
            }

            // Returns on the first address that any range accepts. An empty range collection or an
            // empty address list falls through to failure.
            foreach (IPAddress h in g.AddressList)
            {
                foreach (IPRange i in this.GetAllowedRanges())
                {
                    if (i.gcn(h))
                        return true;
                }
            }

            // Only the reporting validations pass true; ValidateQuietly passes false, so nothing
            // is logged.
            if (b == true)
                a.LogValidationFailure(StringTable.erk(-510135240), this);
        }
        catch (Exception h)
        {
            if (b == true)
                a.LogValidationFailure(StringTable.erk(-510135240), this, h, ErrorSeverity.High);
        }
        return false;
    }

    /// <summary>
    /// Can be used as a comparer function for sorting or searching collections of System.Net.IPAdress types directly.
    /// </summary>
    /// <param name="a">First IP to compare.</param>
    /// <param name="b">Second IP to compare.</param>
    /// <returns>-1 if a is less than b, 0 if they are equal, or 1 if a is greater than b.</returns>
    public static int CompareAddresses(IPAddress a, IPAddress b)
    {
        if(object.ReferenceEquals(a, b))  
            return 0;

        if(a == null)
            return -1;
        
        if(b == null)
            return 1;

        // Addresses of different families are ordered by their AddressFamily value, so the byte
        // loop runs only on same-family addresses.
        if(a.AddressFamily != b.AddressFamily)
            return a.AddressFamily.CompareTo(b.AddressFamily);

        int resul;
        byte[] at = a.GetAddressBytes();
        byte[] bt = b.GetAddressBytes();

        for(int j=0; j<at.Length; j++)
        {                
            resul = at[j].CompareTo(bt[j]);
            if(resul!=0)
                return resul;
        }

        return 0;
    }

    public override ValidationResult ValidateWithErrors(SecureLicenseContext a)
    {
        return this.CheckHostAllowed(a, true) ? base.ValidateWithErrors(a) : ValidationResult.Invalid;
    }

    public override ValidationOutcome ValidateQuietly(SecureLicenseContext a)
    {
        return this.CheckHostAllowed(a, false) ? base.ValidateQuietly(a) : ValidationOutcome.Invalid;
    }

    protected override bool ReadXmlRanges(XmlReader a)
    {
        // Clearing first makes a read replace the existing ranges instead of adding to them.
        this.ranges.Clear();
        // A self-closing element is consumed and gives an empty, successful read.
        if (a.IsEmptyElement)
        {
            a.Read();
            return true;
        }

        a.Read();
        while (!a.EOF)
        {
            // An end tag closes the list and is consumed before the loop exits.
            if (!a.IsStartElement())
            {
                a.Read();
                break;
            }
            string b = a.Name;
            if (!(b == StringTable.erk(-510135279)))
            {
                // Unknown elements are skipped whole. The other recognized name goes to gep, and
                // its failure aborts the read.
                if (b != StringTable.erk(-510152817))
                {
                    a.Skip();
                    continue;
                }
                if (!this.gep(a))
                    return false;

                continue;
            }
            string c = a.GetAttribute(StringTable.erk(-510135195));
            string d = a.GetAttribute(StringTable.erk(-510135191));
            // A missing or empty attribute fails the read and keeps any ranges already added.
            // IPAddress.Parse throws on malformed text.
            if (c == null || c.Length == 0)
                return false;
            if (d == null || d.Length == 0)
                return false;
            this.ranges.gcq(new IPRange(IPAddress.Parse(c), IPAddress.Parse(d)));
            a.Read();
        }
        return true;
    }

    protected override bool WriteXmlRanges(XmlWriter a, SaveFormat b)
    {
        foreach (IPRange current in ranges)
        {
            // A range missing either endpoint stops the write with false, after earlier ranges
            // have already been written.
            if (current.gcn() == null || current.gco() == null)
                return false;
            a.WriteStartElement(StringTable.erk(-510135279));
            a.WriteAttributeString(StringTable.erk(-510135195), current.gcn().ToString());
            a.WriteAttributeString(StringTable.erk(-510135191), current.gco().ToString());
            a.WriteEndElement();
        }
        return true;
    }
}
