/*
 * Holds text, an id, an order value, up to six coordinate arrays, a description, unit settings and
 * a counter for one object. An Id of -1 means no id: the parameterless constructor sets it, and
 * TryGetId reports false for it.
 */
using devDept.Geometry;

internal sealed class ObjectInfo {
	internal string Text;
	internal int Id;
	public int Order;
	private double[] firstValues;
	private double[] secondValues;
	private double[] thirdValues;
	private double[] fourthValues;
	private double[] fifthValues;
	private double[] sixthValues;
	private int sequence;
	private string description;
	/// <summary>
	/// Units default to meters and radians until a caller changes them.
	/// </summary>
	public linearUnitsType LinearUnits = linearUnitsType.Meters;
	public angularUnitsType AngularUnits = angularUnitsType.Radians;

	public ObjectInfo() {
		Text = string.Empty;
		Id = -1;
		SetDescription(string.Empty);
		sequence = 0;
	}

	public ObjectInfo(int id) {
		Text = string.Empty;
		Id = id;
		SetDescription(string.Empty);
		sequence = 0;
	}

	public void SetText(string value) {
		Text = value;
	}

	/// <summary>
	/// Returns false only for null text; an empty string still counts as present.
	/// </summary>
	public bool TryGetText(ref string value) {
		if (Text != null) {
			value = Text;
			return true;
		}
		return false;
	}

	public bool TryGetId(ref int value) {
		if (Id != -1) {
			value = Id;
			return true;
		}
		return false;
	}

	/// <summary>
	/// The arrays are stored as references, so later changes by the caller show up here. It always
	/// returns true.
	/// </summary>
	public bool SetCoordinates(double[] first, double[] second, double[] third, double[] fourth, double[] fifth, double[] sixth) {
		firstValues = first;
		secondValues = second;
		thirdValues = third;
		fourthValues = fourth;
		fifthValues = fifth;
		sixthValues = sixth;
		return true;
	}

	/// <summary>
	/// Hands back the same array references that were stored, together with the text, and always
	/// returns true.
	/// </summary>
	public bool GetCoordinates(ref string text, ref double[] first, ref double[] second, ref double[] third, ref double[] fourth, ref double[] fifth, ref double[] sixth) {
		first = firstValues;
		second = secondValues;
		third = thirdValues;
		fourth = fourthValues;
		fifth = fifthValues;
		sixth = sixthValues;
		text = Text;
		return true;
	}

	public string GetText() {
		return Text;
	}

	public string GetDescription() {
		return description;
	}

	public void SetDescription(string value) {
		description = value;
	}

	/// <summary>
	/// Pre-increments the counter, so the first value returned is 1.
	/// </summary>
	internal int NextSequence() {
		sequence++;
		return sequence;
	}

	public override string ToString() {
		return Text ?? string.Empty;
	}
}
