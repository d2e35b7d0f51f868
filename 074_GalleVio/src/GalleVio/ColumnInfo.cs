using System;
using System.ComponentModel;
using System.Globalization;

namespace GalleVio
{
    /// <summary>
    /// A text column of a record (such as <see cref="CuttingCondition"/>) read as values of type T.
    /// </summary>
    public class ColumnInfo<T>
    {
        /// <summary>Whether the column must hold a value</summary>
        public bool Required { get; }

        public ColumnInfo(bool required)
        {
            Required = required;
        }

        /// <summary>
        /// The value the text stands for (invariant culture); default(T), null for a nullable T,
        /// when the text is empty or does not convert.
        /// </summary>
        public T StrToValue(string str)
        {
            if (string.IsNullOrWhiteSpace(str)) return default(T);
            try
            {
                return (T)TypeDescriptor.GetConverter(typeof(T)).ConvertFromString(null, CultureInfo.InvariantCulture, str.Trim());
            }
            catch (Exception e) when (e is FormatException || e is NotSupportedException || e.InnerException is FormatException || e.InnerException is OverflowException)
            {
                return default(T);
            }
        }
    }
}
