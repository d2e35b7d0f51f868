/// <summary>
/// Item holding a MeshStepData. The data is set directly by the public constructors, or found by
/// parsing a data id from the text and looking it up in the item table over two ResetResolved
/// calls. LogMeasurement writes the data's summary, then a record referencing that summary, and
/// returns the new record's id.
/// </summary>
internal sealed class MeasurementEntity : global::ItemBase
{
    internal global::MeshStepData measurementData;
    private int dataId;

    internal MeasurementEntity(int id, string prefix, string text, global::System.Collections.Hashtable itemTable)
      : base(id, prefix, text, itemTable)
    {
        this.dataId = -1;
        this.ResetResolved();
    }

    public MeasurementEntity(double[] first, double[] second)
    {
        // Builds the data directly without an item table; the third array is null in this form.
        this.measurementData = new global::MeshStepData(first, second, (double[])null);
    }

    public MeasurementEntity(double[] first, double[] second, double[] third)
    {
        this.measurementData = new global::MeshStepData(first, second, third);
    }

    internal override void ResetResolved()
    {
        this.isResolved = false;
        switch (this.state)
        {
            case global::ParseState.Initial:
                string remaining = this.text;
                // Characters are removed from the front until the first marker string no longer
                // occurs, which drops the text up to its last occurrence.
                int index = remaining.IndexOf(global::StringTable.GetString(-510197731));
                while (index > -1)
                {
                    remaining = remaining.Remove(0, 1);
                    index = remaining.IndexOf(global::StringTable.GetString(-510197731));
                }
                // Each remaining occurrence of the second marker loses the character at its
                // position; for a one-character marker, this deletes all of them.
                index = remaining.IndexOf(global::StringTable.GetString(-510197420));
                while (index > -1)
                {
                    remaining = remaining.Remove(index, 1);
                    index = remaining.IndexOf(global::StringTable.GetString(-510197420));
                }
                string field = string.Empty;
                global::TokenReader.ReadToken(ref remaining, ref field);
                field = field.Trim();
                field = field.Remove(0, 1);
                int result;
                // A failed parse stores -1 explicitly, instead of the 0 that TryParse would leave.
                if (int.TryParse(field, out result))
                {
                    this.dataId = result;
                }
                else
                {
                    this.dataId = -1;
                }
                this.isResolved = false;
                this.state = global::ParseState.Parsed;
                return;
            case global::ParseState.Parsed:
                // If the lookup fails, measurementData is null and state stays Parsed, so the next
                // call looks it up again.
                this.measurementData = this.FindById(this.dataId, this.itemTable) as global::MeshStepData;
                if (this.measurementData == null)
                {
                    return;
                }
                this.isResolved = true;
                this.state = global::ParseState.Resolved;
                return;
            case global::ParseState.Resolved:
                this.isResolved = true;
                break;
            default:
                return;
        }
    }

    internal int LogMeasurement()
    {
        int recordId = 0;
        if (this != null)
        {
            string record = string.Empty;
            // The summary is written first so its id can be embedded in this record;
            // measurementData must already be set, by a constructor or by resolution.
            int summaryId = this.measurementData.WriteSummary();
            string reference = string.Format(global::StringTable.GetString(-510226945), summaryId);
            recordId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510227008), ref record);
            record += reference;
            global::FileExporter.GetWriter().WriteLine(record);
        }
        return recordId;
    }
}
