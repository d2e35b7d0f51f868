/// <summary>
/// Wraps a MeshData array; both accessors require Elements to be assigned first.
/// </summary>
internal sealed class ElementList {
	public MeshData[] Elements;

	public ElementList() {
		Elements = null;
	}

	public MeshData GetElement(int index) {
		return Elements[index];
	}

	public int GetCount() {
		return Elements.Length;
	}
}
