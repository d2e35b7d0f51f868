/*
 * Keeps one process-wide error message and appends timestamped lines to a log file. Only the first
 * error after ClearError is stored and logged; later ones are dropped until the next clear.
 * Failures while writing the log are swallowed, so logging never interrupts the caller.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;

namespace SysaDex
{
    public class ConverterException : Exception
    {
        public ConverterException()
            : base()
        {
        }
    }

	public class Logger
	{
		private static string ErrorMessage = "";

		public static void ClearError()
		{
			// clear error content.
			ErrorMessage = "";
		}

		public static string GetError()
		{
			return ErrorMessage;
		}

		public static void PrintTraceMessage(string msg)
		{
			string strDate = DateTime.Now.ToString();
			PrintMessage("[" + strDate + "]Trace: " + msg);
		}

		public static void PrintInfoMessage(string msg)
		{
			string strDate = DateTime.Now.ToString();
			PrintMessage("[" + strDate + "]Info: " + msg);
		}

		public static void PrintWarnMessage(string msg)
		{
			string strDate = DateTime.Now.ToString();
			PrintMessage("[" + strDate + "]Warning: " + msg);
		}

		/// <summary>
		/// Only an empty stored message is replaced, so the earliest error is kept and later calls
		/// neither overwrite nor log.
		/// </summary>
		public static void SetErrorMessage(string msg)
		{
			if (ErrorMessage == "")
			{
				// set to first error message
				ErrorMessage = msg;

				string strDate = DateTime.Now.ToString();
				PrintMessage("[" + strDate + "]Error: " + msg);
			}
		}

		public static void SetErrorMessageAndThrow(string msg)
		{
			SetErrorMessage(msg);
			// The exception carries no message; callers read the text through GetError.
			throw new ConverterException();
		}

		/// <summary>
		/// local function during converter procedure
		/// </summary>
		public static void ThrowErrorException()
		{
			throw new ConverterException();
		}

		public static void PrintMessage(string msg)
		{
			StreamWriter sw = null;
			try
			{
				string strPath = FileUtil.GetLogFilePath();
				// An empty path turns file logging off entirely.
				if (strPath != "")
				{
					UTF8Encoding UTF8EncodingWithBOM = new UTF8Encoding(true);
					// Opens in append mode on every call, so each message is one open-write-close
					// cycle.
					sw = new StreamWriter(strPath, true, UTF8EncodingWithBOM);
					sw.WriteLine(msg);
				}
			}
			catch
			{
			}
			finally
			{
				if (sw != null)
				{
					sw.Close();
				}
			}
		}

		/// <summary>
		/// Joins the values with commas and no spaces, for example [1, 2, 3] becomes "1,2,3". A
		/// null or empty list gives an empty string.
		/// </summary>
		public static string ToCSV(List<int> values)
		{
			if (values == null)
				return "";
			if (values.Count == 0)
				return "";

			string csv = "";
			for (int i = 0; i < values.Count; i++)
			{
				if (i != 0)
					csv += ",";
				csv += values[i].ToString();
			}

			return csv;
		}
	}
}
