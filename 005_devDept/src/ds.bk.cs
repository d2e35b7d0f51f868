/// <summary>
/// Writes chains of text records to the exporter's writer. FileExporter.BeginRecord starts each
/// record and returns its id; the record is completed with a string-table format and the line
/// terminator. Each method returns 0 without writing when no writer is available, and otherwise
/// returns the id of the last record it wrote. In the multi-record methods, later records embed the
/// ids of earlier ones, so the returned id reaches the whole chain.
/// </summary>
internal sealed class ReportWriter
{
    internal static int WriteVectorReport(double[] values)
    {
        string text;
        global::System.IO.StreamWriter writer = global::FileExporter.GetWriter();
        // Returning before any BeginRecord call means no record id is consumed.
        if (writer == null)
        {
            return 0;
        }

        text = string.Empty;
        string pointRecord = string.Empty;
        string firstRecord;
        string secondRecord;
        string thirdRecord;
        string fourthRecord;
        string fifthRecord;
        string sixthRecord;
        // The three coordinates are formatted with the invariant culture, so the decimal separator
        // does not depend on the machine locale; values needs at least three elements.
        int pointId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510225208), ref pointRecord);
        text = string.Format(global::StringTable.GetString(-510225372), values[0].ToString(global::StringTable.GetString(-510225183), global::System.Globalization.CultureInfo.InvariantCulture.NumberFormat), values[1].ToString(global::StringTable.GetString(-510225183), global::System.Globalization.CultureInfo.InvariantCulture.NumberFormat), values[2].ToString(global::StringTable.GetString(-510225183), global::System.Globalization.CultureInfo.InvariantCulture.NumberFormat));
        pointRecord += text;
        pointRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(pointRecord);
        firstRecord = string.Empty;
        // Each of the next five records embeds the id of the record written just before it, giving
        // a chain point → first → … → sixth. The sixth id is returned.
        int firstId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510225358), ref firstRecord);
        text = string.Format(global::StringTable.GetString(-510225389), pointId);
        firstRecord += text;
        firstRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(firstRecord);
        secondRecord = string.Empty;
        int secondId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510225306), ref secondRecord);
        text = string.Format(global::StringTable.GetString(-510225283), firstId);
        secondRecord += text;
        secondRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(secondRecord);
        thirdRecord = string.Empty;
        int thirdId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510225343), ref thirdRecord);
        text = string.Format(global::StringTable.GetString(-510225389), secondId);
        thirdRecord += text;
        thirdRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(thirdRecord);
        fourthRecord = string.Empty;
        int fourthId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510224480), ref fourthRecord);
        text = string.Format(global::StringTable.GetString(-510224507), thirdId);
        fourthRecord += text;
        fourthRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(fourthRecord);
        fifthRecord = string.Empty;
        int fifthId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510224490), ref fifthRecord);
        text = string.Format(global::StringTable.GetString(-510225389), fourthId);
        fifthRecord += text;
        fifthRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(fifthRecord);
        sixthRecord = string.Empty;
        int lastId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510224396), ref sixthRecord);
        text = string.Format(global::StringTable.GetString(-510224507), fifthId);
        sixthRecord += text;
        sixthRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(sixthRecord);
        return lastId;
    }

    internal static int WriteScaledVectorReport(double[] values, double scale)
    {
        string text, pointRecord, vectorRecord, lastRecord;
        global::System.IO.StreamWriter writer = global::FileExporter.GetWriter();
        new global::TokenReader();
        if (writer == null)
        {
            return 0;
        }
        text = string.Empty;
        pointRecord = string.Empty;
        int pointId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510225208), ref pointRecord);
        // Uses a different coordinate format string from WriteVectorReport, again with the
        // invariant culture.
        text = string.Format(global::StringTable.GetString(-510225372), values[0].ToString(global::StringTable.GetString(-510224431), global::System.Globalization.CultureInfo.InvariantCulture.NumberFormat), values[1].ToString(global::StringTable.GetString(-510224431), global::System.Globalization.CultureInfo.InvariantCulture.NumberFormat), values[2].ToString(global::StringTable.GetString(-510224431), global::System.Globalization.CultureInfo.InvariantCulture.NumberFormat));
        pointRecord += text;
        pointRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(pointRecord);
        int directionId, vectorId;
        string directionRecord = string.Empty;
        directionId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510224423), ref directionRecord);
        vectorRecord = string.Empty;
        vectorId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510224624), ref vectorRecord);
        // The vector record combines the direction id, the scale formatted with the invariant
        // culture, and the point id.
        text = string.Format(global::StringTable.GetString(-510224534), directionId, scale.ToString(global::StringTable.GetString(-510225183), global::System.Globalization.CultureInfo.InvariantCulture.NumberFormat), pointId);
        vectorRecord += text;
        vectorRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(vectorRecord);
        lastRecord = string.Empty;
        // The final record points at the vector record, and its id is returned to the caller.
        int lastId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510224396), ref lastRecord);
        text = string.Format(global::StringTable.GetString(-510224507), vectorId);
        lastRecord += text;
        lastRecord += global::TokenReader.LineTerminator;
        writer.WriteLine(lastRecord);
        return lastId;
    }

    internal static int WriteNamedValueReport(string name, int value)
    {
        global::System.IO.StreamWriter writer = global::FileExporter.GetWriter();
        if (writer == null)
        {
            return 0;
        }
        string text = string.Empty;
        string record = string.Empty;
        int recordId = global::FileExporter.BeginRecord(global::StringTable.GetString(-510224545), ref record);
        // One record holding the name and the integer value; its id is returned.
        text = string.Format(global::StringTable.GetString(-510224712), name, value);
        record += text;
        record += global::TokenReader.LineTerminator;
        writer.WriteLine(record);
        return recordId;
    }
}
