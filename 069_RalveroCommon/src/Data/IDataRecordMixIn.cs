/*
 * Adds name-based typed getters to IDataRecord. Each public getter passes an ordinal-based reader
 * method to one of two GetValue helpers. The helper without a default resolves the column with
 * GetOrdinal and reads it directly. The helper with a default returns that default when no column
 * has the name or the value is DBNull, and only otherwise calls the reader. Double and float reads
 * go through helpers that also accept a column stored as the other floating type.
 */
using System;
using System.Data;

namespace Ralvero.Common.Data
{
    public static class IDataRecordMixIn
    {
        public static bool GetBoolean(this IDataRecord reader, string name)
        {
            return GetValue(reader, name, reader.GetBoolean);
        }
        public static bool GetBoolean(this IDataRecord reader, string name, bool def)
        {
            return GetValue(reader, name, def, reader.GetBoolean);
        }

        public static long GetInt64(this IDataRecord reader, string name)
        {
            return GetValue(reader, name, reader.GetInt64);
        }
        public static long GetInt64(this IDataRecord reader, string name, long def)
        {
            return GetValue(reader, name, def, reader.GetInt64);
        }

        public static string GetString(this IDataRecord reader, string name)
        {
            return GetValue(reader, name, reader.GetString);
        }
        public static string GetString(this IDataRecord reader, string name, string def)
        {
            return GetValue(reader, name, def, reader.GetString);
        }

        public static double GetDouble(this IDataRecord reader, string name)
        {
            return GetValue(reader, name, reader.GetOrConvertDouble);
        }
        public static double GetDouble(this IDataRecord reader, string name, double def)
        {
            return GetValue(reader, name, def, reader.GetOrConvertDouble);
        }

        private static double GetOrConvertDouble(this IDataRecord reader, int index)
        {
            // A float column is read with GetFloat and passed through ToDbl instead of going to
            // GetDouble; any other field type goes to GetDouble unchanged.
            if(reader.GetFieldType(index) == typeof(float))
                return reader.GetFloat(index).ToDbl();
            return reader.GetDouble(index);
        }

        public static float GetFloat(this IDataRecord reader, string name)
        {
            return GetValue(reader, name, reader.GetOrConvertFloat);
        }
        public static float GetFloat(this IDataRecord reader, string name, float def)
        {
            return GetValue(reader, name, def, reader.GetOrConvertFloat);
        }

        private static float GetOrConvertFloat(this IDataRecord reader, int index)
        {
            // Mirror of GetOrConvertDouble: a double column is read with GetDouble and passed
            // through ToFloat.
            if (reader.GetFieldType(index) == typeof(double))
                return reader.GetDouble(index).ToFloat();
            return reader.GetFloat(index);
        }

        public static DateTime GetDateTime(this IDataRecord reader, string name)
        {
            return GetValue(reader, name, reader.GetDateTime);
        }
        public static DateTime GetDateTime(this IDataRecord reader, string name, DateTime def)
        {
            return GetValue(reader, name, def, reader.GetDateTime);
        }

        private static T GetValue<T>(this IDataRecord reader, string name, Func<int, T> valueGetter)
        {
            // With no default here, both the name lookup and the read are left to the record,
            // including its handling of a missing name or a NULL value.
            return valueGetter(reader.GetOrdinal(name));
        }

        private static T GetValue<T>(this IDataRecord reader, string name, T def, Func<int, T> valueGetter)
        {
            // The ordinal comes from scanning column names instead of GetOrdinal, so a missing
            // column yields def instead of a lookup failure.
            var haveOrdinal = reader.TryOrdinal(name, out int index);
            if(!haveOrdinal)
                return def;
            // The boxed value is checked by index before the typed getter runs, so a NULL column,
            // such as a null date, gives def instead of reaching GetDateTime.
            if(reader[index] is DBNull)
                return def;
            return valueGetter(index);
        }

        private static bool TryOrdinal(this IDataRecord reader, string name, out int index)
        {
            for(var i = 0; i < reader.FieldCount; ++i)
            {
                // Names are compared with ==, an exact case-sensitive ordinal match, and the first
                // matching column wins when names repeat; with no match, index is -1 and the
                // result is false.
                if(reader.GetName(i) == name)
                {
                    index = i;
                    return true;
                }
            }
            index = -1;
            return false;
        }
    }
}
