/*
 * Factory methods that build exceptions and return them without throwing, so callers write throw
 * Exceptions.X(...). Apart from Base, each name has a parameterless form and a form taking a
 * description. The description form builds a throwaway instance of the parameterless form only to
 * reuse its Message, then joins that message, a newline and the description into a new exception.
 * Standard .NET exception types supply their own default message text. The other kinds take their
 * text from the "Exceptions" group of Program.ResStr, looked up by number through ResStr.
 */
using System;
using System.IO;

namespace Ralvero.Common.Data {
	public static class Exceptions {
		/// <summary>
		/// Uses msg as the whole message, with no prefix and no joining.
		/// </summary>
		public static Exception Base(string msg) { return new Exception(msg); }

		public static Exception ArgumentInvalid() { return new ArgumentException(); }
		/// <summary>
		/// For description "x &lt; 0", the message is ArgumentException's default message, then a
		/// newline, then "x &lt; 0".
		/// </summary>
		public static Exception ArgumentInvalid(string description) { return new ArgumentException("{0}\n{1}".FormatStr(ArgumentInvalid().Message, description)); }
		public static Exception ArgumentNull() { return new ArgumentNullException(); }
		/// <summary>
		/// The parameter name is passed as null, so the message holds only the joined text and
		/// names no parameter.
		/// </summary>
		public static Exception ArgumentNull(string description) { return new ArgumentNullException(null, "{0}\n{1}".FormatStr(ArgumentNull().Message, description)); }
		public static Exception ArgumentOutOfRange() { return new ArgumentOutOfRangeException(); }
		public static Exception ArgumentOutOfRange(string description) { return new ArgumentOutOfRangeException(null, "{0}\n{1}".FormatStr(ArgumentOutOfRange().Message, description)); }
		/// <summary>
		/// ArithmeticException has its default message replaced by resource text number 1.
		/// </summary>
		public static Exception Calc() { return new ArithmeticException(ResStr(1)); }
		public static Exception Calc(string description) { return new ArithmeticException("{0}\n{1}".FormatStr(Calc().Message, description)); }
		public static Exception NotImplemented() { return new NotImplementedException(); }
		public static Exception NotImplemented(string description) { return new NotImplementedException("{0}\n{1}".FormatStr(NotImplemented().Message, description)); }
		public static Exception NotSupported() { return new NotSupportedException(); }
		public static Exception NotSupported(string description) { return new NotSupportedException("{0}\n{1}".FormatStr(NotSupported().Message, description)); }
		public static Exception Timeout() { return new TimeoutException(); }
		public static Exception Timeout(string description) { return new TimeoutException("{0}\n{1}".FormatStr(Timeout().Message, description)); }
		public static Exception DirectoryNotFound() { return new DirectoryNotFoundException(); }
		public static Exception DirectoryNotFound(string description) { return new DirectoryNotFoundException("{0}\n{1}".FormatStr(DirectoryNotFound().Message, description)); }
		public static Exception FileNotFound() { return new FileNotFoundException(); }
		public static Exception FileNotFound(string description) { return new FileNotFoundException("{0}\n{1}".FormatStr(FileNotFound().Message, description)); }
		/// <summary>
		/// FileLocked, FileWrite and FileRead all produce IOException, so a catch by type cannot
		/// tell them apart; only the message text differs.
		/// </summary>
		public static Exception FileLocked() { return new IOException(ResStr(13)); }
		public static Exception FileLocked(string description) { return new IOException("{0}\n{1}".FormatStr(FileLocked().Message, description)); }
		public static Exception FileWrite() { return new IOException(ResStr(2)); }
		public static Exception FileWrite(string description) { return new IOException("{0}\n{1}".FormatStr(FileWrite().Message, description)); }
		public static Exception FileRead() { return new IOException(ResStr(3)); }
		public static Exception FileRead(string description) { return new IOException("{0}\n{1}".FormatStr(FileRead().Message, description)); }
		/// <summary>
		/// Device, Busy, NotInitialized, Communication and Plc produce plain Exception, so only
		/// catch (Exception) or the message distinguishes them.
		/// </summary>
		public static Exception Device() { return new Exception(ResStr(4)); }
		public static Exception Device(string description) { return new Exception("{0}\n{1}".FormatStr(Device().Message, description)); }
		public static Exception Busy() { return new Exception(ResStr(5)); }
		public static Exception Busy(string description) { return new Exception("{0}\n{1}".FormatStr(Busy().Message, description)); }
		public static Exception NotInitialized() { return new Exception(ResStr(6)); }
		public static Exception NotInitialized(string description) { return new Exception("{0}\n{1}".FormatStr(NotInitialized().Message, description)); }
		public static Exception Communication() { return new Exception(ResStr(7)); }
		public static Exception Communication(string description) { return new Exception("{0}\n{1}".FormatStr(Communication().Message, description)); }
		public static Exception Plc() { return new Exception(ResStr(8)); }
		public static Exception Plc(string description) { return new Exception("{0}\n{1}".FormatStr(Plc().Message, description)); }
		/// <summary>
		/// Dio and Aio are IOException, so an IOException handler also catches them along with file
		/// errors.
		/// </summary>
		public static Exception Dio() { return new IOException(ResStr(9)); }
		public static Exception Dio(string description) { return new IOException("{0}\n{1}".FormatStr(Dio().Message, description)); }
		public static Exception Aio() { return new IOException(ResStr(10)); }
		public static Exception Aio(string description) { return new IOException("{0}\n{1}".FormatStr(Aio().Message, description)); }
		public static Exception Initialization() { return new Exception(ResStr(11)); }
		public static Exception Initialization(string description) { return new IOException("{0}\n{1}".FormatStr(Initialization().Message, description)); }
		public static Exception Application() { return new Exception(ResStr(12)); }
		public static Exception Application(string description) { return new IOException("{0}\n{1}".FormatStr(Application().Message, description)); }

		/// <summary>
		/// Fetches the message text by its number from the "Exceptions" group, so every
		/// resource-based message depends on Program.ResStr being ready when the exception is
		/// built.
		/// </summary>
		static string ResStr(int no) {
			return Program.ResStr.Get("Exceptions", no);
		}
	}
}
