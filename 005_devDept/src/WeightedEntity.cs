/*
 * Pairs a MeshStepData curve with a numeric weight, either given directly or parsed from record
 * text. Parsing uses the same parse-then-link stages as the other item types, and Report writes
 * the pair as one record.
 */
using System.Collections;
using System.Globalization;

internal sealed class WeightedEntity : ItemBase
{
	internal double Weight;
	internal MeshStepData Curve;
	private int curveId;

	internal WeightedEntity(int de, string pd, string sp, Hashtable pm)
		: base(de, pd, sp, pm)
	{
		curveId = -1;
		Weight = 0.0;
		Curve = null;

		ResetResolved();
	}

	internal WeightedEntity(MeshStepData curve, double weight)
	{
		Curve = curve;
		Weight = weight;
	}

	public WeightedEntity(double[] first, double[] second, double[] third, double weight)
	{
		Curve = new MeshStepData(first, second, third);
		Weight = weight;
	}

	internal override void ResetResolved()
	{
		isResolved = false;

		switch (state)
		{
			case ParseState.Parse:
			{
				string raw = text;

				int pos = raw.IndexOf(StringTable.Get(-510197731));
				// Removes characters from the front until the opening marker no longer occurs,
				// then deletes every closing delimiter wherever it appears.
				while (pos > -1)
				{
					raw = raw.Remove(0, 1);
					pos = raw.IndexOf(StringTable.Get(-510197731));
				}

				pos = raw.IndexOf(StringTable.Get(-510197420));
				while (pos > -1)
				{
					raw = raw.Remove(pos, 1);
					pos = raw.IndexOf(StringTable.Get(-510197420));
				}

				string idText = string.Empty;
				TokenReader.ReadToken(ref raw, ref idText);
				idText = idText.Trim();
				idText = idText.Remove(0, 1);

				int id;
				// Unlike the other parsers, a failed id parse sets -1 here rather than 0.
				if (int.TryParse(idText, out id))
					curveId = id;
				else
					curveId = -1;

				string weightText = string.Empty;
				TokenReader.ReadToken(ref raw, ref weightText);
				// The weight token is only trimmed, without losing a leading character, and an
				// unparsable weight becomes 0.
				weightText = weightText.Trim();

				double weight;
				if (devDept.Geometry.Utility.DoubleTryParse(weightText, out weight))
					Weight = weight;
				else
					Weight = 0.0;

				isResolved = false;
				state = ParseState.Link;
				return;
			}

			case ParseState.Link:
				Curve = FindById(curveId, itemTable) as MeshStepData;
				// Stays in Link, retrying on later calls, until the id resolves to a MeshStepData.
				if (Curve != null)
				{
					isResolved = true;
					state = ParseState.Done;
				}
				break;

			case ParseState.Done:
				isResolved = true;
				break;
		}
	}

	internal int Report()
	{
		string line = string.Empty;
		int index = FileExporter.BeginRecord(StringTable.Get(-510226450), ref line);

		// The index from WriteSummary fills the record together with the weight. The weight is
		// formatted with the invariant culture, so the decimal separator does not follow the
		// current locale.
		int curveIndex = Curve.WriteSummary();
		string record = string.Format(StringTable.Get(-510230162), curveIndex, Weight.ToString(StringTable.Get(-510225183), CultureInfo.InvariantCulture.NumberFormat));
		line += record;

		FileExporter.GetWriter().WriteLine(line);

		return index;
	}
}
