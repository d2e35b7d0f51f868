namespace GalleVio
{
	/// <summary>
	/// Implemented by user operation screens so each reports the name shown for the operation.
	/// </summary>
	public interface IUserOperationInfo
	{
		/// <summary>
		/// 操作名
		/// </summary>
		string OperationFormName { get; }
	}
}
