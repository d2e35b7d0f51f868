/// <summary>
/// License limit that validates only when the current operating system matches none of the denied
/// records and, if any allowed records exist, at least one of them. Validate and GetOSStatus share
/// this check and otherwise defer to the base limit. Changes to either collection are forwarded
/// under distinct string-table names. ReadXml and WriteXml round-trip both collections as separate
/// elements, and ReadXml also passes one further element to ReadChildLimits.
/// </summary>
[global::System.Serializable]
internal sealed class OSRestrictionLimit : global::DeployLX.Licensing.v5.Limit
{
    private global::DeployLX.Licensing.v5.OSRecordCollection allowedRecords;
    private global::DeployLX.Licensing.v5.OSRecordCollection deniedRecords;

    public OSRestrictionLimit()
    {
        this.allowedRecords = new global::DeployLX.Licensing.v5.OSRecordCollection();
        // Each collection gets its own handler, so change notifications name the collection that
        // changed.
        this.allowedRecords.AddChangedHandler(new global::ChangeHandler(this.OnAllowedRecordsChanged));
        this.deniedRecords = new global::DeployLX.Licensing.v5.OSRecordCollection();
        this.deniedRecords.AddChangedHandler(new global::ChangeHandler(this.OnDeniedRecordsChanged));
    }

    private void OnDeniedRecordsChanged(object sender, global::ChangeEventArgs e)
    {
        this.OnCollectionChanged(sender, global::StringTable.GetString(-510136715), e);
    }

    private void OnAllowedRecordsChanged(object sender, global::ChangeEventArgs e)
    {
        this.OnCollectionChanged(sender, global::StringTable.GetString(-510136756), e);
    }

    [global::System.Runtime.CompilerServices.SpecialName]
    public override string GetDisplayName()
    {
        return global::ReportHelper.FormatMessage(global::StringTable.GetString(-510136744), new object[0]);
    }

    [global::System.Runtime.CompilerServices.SpecialName]
    public override string GetLimitKind()
    {
        return global::StringTable.GetString(-510133272);
    }

    public global::DeployLX.Licensing.v5.OSRecordCollection GetAllowedRecords()
    {
        return this.allowedRecords;
    }

    public global::DeployLX.Licensing.v5.OSRecordCollection GetDeniedRecords()
    {
        return this.deniedRecords;
    }

    public override global::DeployLX.Licensing.v5.ValidationResult Validate(global::SecureLicenseContext context)
    {
        if (this.IsOSAllowed(context))
        {
            return base.Validate(context);
        }
        // On rejection the base validation is skipped, and the failure logged through the context
        // is returned.
        return context.LogValidationFailure(global::StringTable.GetString(-510137921), this, new object[0]);
    }

    protected bool IsOSAllowed(global::SecureLicenseContext context)
    {
        global::OSRecord current = global::OSRecord.GetCurrent();
        // Denied records are checked first and take precedence: a system matching both lists is
        // rejected. An empty allowed list admits every system that is not denied.
        foreach (global::OSRecord record in this.deniedRecords)
        {
            if (current.Matches(record))
            {
                return false;
            }
        }
        if (this.allowedRecords.Count == 0)
        {
            return true;
        }
        foreach (global::OSRecord record in this.allowedRecords)
        {
            if (current.Matches(record))
            {
                return true;
            }
        }
        return false;
    }

    public override global::ValidationOutcome GetOSStatus(global::SecureLicenseContext context)
    {
        if (!this.IsOSAllowed(context))
        {
            return global::ValidationOutcome.Invalid;
        }
        return base.GetOSStatus(context);
    }

    protected override bool ReadXml(global::System.Xml.XmlReader reader)
    {
        // Both collections are cleared first, so a reload replaces records instead of merging
        // them; an empty element leaves both empty.
        this.deniedRecords.Clear();
        this.allowedRecords.Clear();
        if (reader.IsEmptyElement)
        {
            reader.Read();
            return true;
        }
        reader.Read();
        // Walks the child elements: the first non-start node is consumed and ends the loop,
        // unknown elements are skipped whole, and any sub-reader failure returns false at once.
        while (!reader.EOF)
        {
            if (!reader.IsStartElement())
            {
                reader.Read();
                break;
            }
            string name = reader.Name;
            if (name == global::StringTable.GetString(-510137976))
            {
                if (!ReadRecords(this.allowedRecords, reader))
                {
                    return false;
                }
            }
            else if (name == global::StringTable.GetString(-510137958))
            {
                if (!ReadRecords(this.deniedRecords, reader))
                {
                    return false;
                }
            }
            else if (name == global::StringTable.GetString(-510152817))
            {
                if (!this.ReadChildLimits(reader))
                {
                    return false;
                }
            }
            else
            {
                reader.Skip();
            }
        }
        return true;
    }

    private static bool ReadRecords(global::DeployLX.Licensing.v5.OSRecordCollection records, global::System.Xml.XmlReader reader)
    {
        // Each child with the record element name becomes a new OSRecord, and other children are
        // skipped. The loop only moves forward if OSRecord.ReadXml advances the reader, and the
        // closing tag is consumed before returning true.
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
                if (reader.Name == global::StringTable.GetString(-510137877))
                {
                    global::OSRecord record = new global::OSRecord();
                    if (!record.ReadXml(reader))
                    {
                        return false;
                    }
                    records.AddRecord(record);
                    continue;
                }
                reader.Skip();
                continue;
            }
            reader.Read();
            break;
        }
        return true;
    }

    protected override bool WriteXml(global::System.Xml.XmlWriter writer, global::SaveFormat format)
    {
        // Empty collections write no element at all; reading then leaves the cleared collection
        // empty.
        if (this.allowedRecords.Count > 0)
        {
            writer.WriteStartElement(global::StringTable.GetString(-510137976));
            foreach (object record in this.allowedRecords)
            {
                if (!((global::OSRecord)record).WriteXml(writer))
                {
                    return false;
                }
            }
            writer.WriteEndElement();
        }
        if (this.deniedRecords.Count > 0)
        {
            writer.WriteStartElement(global::StringTable.GetString(-510137958));
            foreach (object record in this.deniedRecords)
            {
                if (!((global::OSRecord)record).WriteXml(writer))
                {
                    return false;
                }
            }
            writer.WriteEndElement();
        }
        return true;
    }

    protected internal override void ResetRecords()
    {
        // Resets the base records, then the allowed and denied collections.
        base.ResetRecords();
        this.allowedRecords.ResetRecords();
        this.deniedRecords.ResetRecords();
    }
}
