using System;

namespace devDept.Eyeshot
{
	/// <summary>
	/// Provides data for the WorkUnit.ProgressChanged event.
	/// </summary>
	public class ProgressChangedEventArgs : EventArgs
	{
		/// <summary>
		/// Progress is stored as given. Nothing here clamps it to the documented 0 to 100 range.
		/// </summary>
		private readonly int progress;
		private readonly string text;

		/// <summary>
		/// Initializes a new instance of the ProgressChangedEventArgs class.
		/// </summary>
		/// <param name="progress">The percentage, from 0 to 100, of the background operation that has been completed.</param>
		/// <param name="text">The progress text.</param>
		public ProgressChangedEventArgs(int progress, string text)
		{
			this.progress = progress;
			// A null text is kept as null. Only the single-argument constructor substitutes
			// string.Empty.
			this.text = text;
		}

		/// <summary>
		/// Initializes a new instance of the ProgressChangedEventArgs class.
		/// </summary>
		/// <param name="progress">The percentage, from 0 to 100, of the background operation that has been completed.</param>
		public ProgressChangedEventArgs(int progress) : this(progress, string.Empty) { }

		/// <summary>
		/// Gets the asynchronous task progress percentage.
		/// </summary>
		public int Progress { get { return progress; } }

		/// <summary>
		/// Gets the progress text.
		/// </summary>
		public string Text { get { return text; } }

	}
}
