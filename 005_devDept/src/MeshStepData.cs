/*
 * Holds a three-part item made of a point vector and two 3D vectors, and writes it back out as
 * records. The item is either built directly from arrays or parsed from a text command and then
 * resolved by id against an item table. ResetResolved moves a small state machine one step per
 * call, from Unparsed to Parsed to Resolved. WriteSummary reads Points and FirstValues, so it
 * needs either resolution or the array constructor to have run first.
 */
using System.Collections;

internal sealed class MeshStepData : ItemBase
{
	internal CoordinateVector Points;
	internal PointStringParser FirstValues;
	internal PointStringParser SecondValues;

	private int pointsId;
	private int firstValuesId;
	private int secondValuesId;

	/// <summary>
	/// Ids start at -1 so that any token that fails to parse leaves -1 as its "not found" value.
	/// </summary>
	internal MeshStepData(int entityId, string label, string layerName, Hashtable data) : base(entityId, label, layerName, data)
	{
		pointsId = -1;
		firstValuesId = -1;
		secondValuesId = -1;
		ResetResolved();
	}

	/// <summary>
	/// Builds the item directly from coordinate arrays without parsing; axisV may be null, which
	/// leaves SecondValues null, and WriteSummary then writes a zero vector in its place.
	/// </summary>
	internal MeshStepData(double[] points, double[] baseV, double[] axisV)
	{
		Points = new CoordinateVector(points);
		FirstValues = new PointStringParser(baseV);
		if(axisV != null)
			SecondValues = new PointStringParser(axisV);
	}

	/// <summary>
	/// Each call performs one step. Unparsed reads the three ids from the command text, Parsed
	/// looks them up, and Resolved only sets the flag, so the call is repeated until the state
	/// reaches Resolved.
	/// </summary>
	internal override void ResetResolved()
	{
		isResolved = false;
		switch(state)
		{
			case ParseState.Unparsed:
			{
				string token;
				string sCommand = text;
				// Strips every carriage return and then every line feed, so a command spread over
				// several lines becomes one string before tokenizing.
				int idx = sCommand.IndexOf('\r');
				while (idx > -1)
				{
					sCommand = sCommand.Remove(idx, 1);
					idx = sCommand.IndexOf('\r');
				}

				int commandIndex = sCommand.IndexOf('\n');
				while (commandIndex > -1)
				{
					sCommand = sCommand.Remove(commandIndex, 1);
					commandIndex = sCommand.IndexOf('\n');
				}

				token = string.Empty;

				// Three tokens are read in order: the points id, the first values id and the
				// second values id. Each token has its leading character dropped and the rest
				// parsed as an integer, and a non-numeric token gives -1.
				TokenReader.ReadToken(ref sCommand, ref token);
				token = token.Trim();
				token = token.Remove(0, 1);
				int n;
				if (!int.TryParse(token, out n))
				{
					pointsId = -1;
				}
				else
				{
					pointsId = n;
				}

				TokenReader.ReadToken(ref sCommand, ref token);
				token = token.Trim();
				token = token.Remove(0, 1);
				if (!int.TryParse(token, out n))
				{
					firstValuesId = -1;
				}
				else
				{
					firstValuesId = n;
				}

				TokenReader.ReadToken(ref sCommand, ref token);
				token = token.Trim();
				token = token.Remove(0, 1);
				if (!int.TryParse(token, out n))
				{
					secondValuesId = -1;
				}
				else
				{
					secondValuesId = n;
				}

				isResolved = false;
				state = ParseState.Parsed;
				break;
			}
			case ParseState.Parsed:
			{
				// The as casts give null for a missing item or for an item of another type.
				Points = FindById(pointsId, itemTable) as CoordinateVector;
				FirstValues = FindById(firstValuesId, itemTable) as PointStringParser;
				SecondValues = FindById(secondValuesId, itemTable) as PointStringParser;

				// Missing vectors default to (0,0,0), so only Points decides whether the item
				// becomes Resolved. If Points is not found, the state stays Parsed and the next
				// call retries the lookup.
				if(FirstValues == null)
				{
					double[] points = new double[3];
					FirstValues = new PointStringParser(points);
				}
				if(SecondValues == null)
				{
					double[] points = new double[3];
					SecondValues = new PointStringParser(points);
				}

				if(Points != null && FirstValues != null && SecondValues != null)
				{
					isResolved = true;
					state = ParseState.Resolved;
				}
				break;
			}
			case ParseState.Resolved:
			{
				isResolved = true;
				break;
			}
			default:
			break;
		}
	}

	/// <summary>
	/// The three child records are written first so their ids are known, then one "body" record
	/// that lists them; the body record's id is returned.
	/// </summary>
	internal int WriteSummary()
	{
		int indexRb1d, indexBase3d, indexAxis3d;

		double[] v = Points.GetCoordinates();

		indexRb1d = CoordinateVector.WriteRecord(v);

		double[] baseV = FirstValues.Coordinates;
		double[] axisV = SecondValues != null ? SecondValues.Coordinates : new double[3];

		WritePoint(baseV, out indexBase3d);
		WritePoint(axisV, out indexAxis3d);

		string token;

		token = string.Empty;

		int indexA = FileExporter.BeginRecord("body", ref token);

		System.Collections.Generic.List<int> lst = new System.Collections.Generic.List<int>();

		lst.Add(indexRb1d);
		lst.Add(indexBase3d);
		lst.Add(indexAxis3d);

		string l1 = string.Empty;
		TokenReader.JoinIds(lst, ref l1);
		// Drops the first and last characters of the text JoinIds produced, leaving only the id
		// list to append to the record line.
		l1 = l1.Remove(0, 1);
		l1 = l1.Remove(l1.Length - 1, 1);

		token += l1;

		token += TokenReader.LineEnd;
		FileExporter.GetWriter().WriteLine(token);

		return indexA;
	}

	/// <summary>
	/// Writes one point record under a freshly allocated id, returned through index. Only the first
	/// three entries are read, and each is formatted with the invariant culture so the decimal
	/// separator does not depend on the machine's locale.
	/// </summary>
	private void WritePoint(double[] points, out int index)
	{
		double x = points[0];
		double y = points[1];
		double z = points[2];

		index = FileExporter.NextId();

		string txt = string.Format(StringTable.Get(-510228663), index, x.ToString(StringTable.Get(-510225183), System.Globalization.CultureInfo.InvariantCulture.NumberFormat), y.ToString(StringTable.Get(-510225183), System.Globalization.CultureInfo.InvariantCulture.NumberFormat), z.ToString(StringTable.Get(-510225183), System.Globalization.CultureInfo.InvariantCulture.NumberFormat));
		FileExporter.GetWriter().WriteLine(txt);
	}
}
