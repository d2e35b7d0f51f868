/// <summary>
/// Stores package metadata: a major and minor version, title, author, company, created and modified
/// tick counts, a comment and a size. Each has a getter and setter pair with no checks. The
/// constructor starts strings as empty and numbers at zero, except the modified ticks, which start
/// at -1.
/// </summary>
internal sealed class PackageInfo {
	private ushort majorVersion;
	private ushort minorVersion;
	private string title;
	private string author;
	private string company;
	private long createdTicks;
	private long modifiedTicks;
	private string comment;
	private long size;

	public PackageInfo() {
		SetMajorVersion(0);
		SetMinorVersion(0);
		SetTitle(string.Empty);
		SetAuthor(string.Empty);
		SetCompany(string.Empty);
		SetCreatedTicks(0L);
		SetModifiedTicks(-1L);
		SetComment(string.Empty);
		SetSize(0L);
	}

	public ushort GetMajorVersion() {
		return majorVersion;
	}

	public void SetMajorVersion(ushort value) {
		majorVersion = value;
	}

	public ushort GetMinorVersion() {
		return minorVersion;
	}

	public void SetMinorVersion(ushort value) {
		minorVersion = value;
	}

	public string GetTitle() {
		return title;
	}

	public void SetTitle(string value) {
		title = value;
	}

	public string GetAuthor() {
		return author;
	}

	public void SetAuthor(string value) {
		author = value;
	}

	public string GetCompany() {
		return company;
	}

	public void SetCompany(string value) {
		company = value;
	}

	public long GetCreatedTicks() {
		return createdTicks;
	}

	public void SetCreatedTicks(long value) {
		createdTicks = value;
	}

	public long GetModifiedTicks() {
		return modifiedTicks;
	}

	public void SetModifiedTicks(long value) {
		modifiedTicks = value;
	}

	public string GetComment() {
		return comment;
	}

	public void SetComment(string value) {
		comment = value;
	}

	public long GetSize() {
		return size;
	}

	public void SetSize(long value) {
		size = value;
	}
}
