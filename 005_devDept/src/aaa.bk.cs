/// <summary>
/// Holds three integer indices and a validity flag, all set together by the constructor; ToString
/// formats only the third index through a string-table template.
/// </summary>
internal struct IndexedFace
{
    public int first;
    public int second;
    public int third;
    public bool isValid;

    public IndexedFace(int first, int second, int third, bool isValid)
    {
        this.first = first;
        this.second = second;
        this.third = third;
        this.isValid = isValid;
    }

    public override string ToString()
    {
        return string.Format(global::StringTable.GetString(-510419480), this.third);
    }
}
