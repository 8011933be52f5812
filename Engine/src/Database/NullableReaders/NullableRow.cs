/*
 * Reads typed values from a DataRow by ordinal or column name, mapping DBNull to null in the
 * nullable variants. Values go through Convert rather than casts, so a stored value of another
 * type is converted when possible. The private GetNullable overloads compare the cell with
 * DBNull.Value and only then call the matching typed getter, which is passed as a method group.
 * Strings are checked by hand.
 */
using System;
using System.Data;

namespace Engine.Database.NullableReaders
{
    public static class NullableRow
    {
        /// <summary>
        /// There is one delegate shape for each lookup kind, so the same getter name can be passed
        /// for an ordinal or a column name.
        /// </summary>
        private delegate T ConversionString<T>(DataRow row, string name);
        private delegate T Conversion<T>(DataRow row, int ordinal);

        private static T? GetNullable<T>(DataRow row, int ordinal, Conversion<T> convert) where T : struct
        {
            // DBNull.Value is a single shared instance, so the reference comparison detects a null
            // cell. The indexer throws for a bad ordinal or name.
            if (row[ordinal] == DBNull.Value)
            {
                return null;
            }
            else
            {
                return convert(row, ordinal);
            }
        }
        private static T? GetNullable<T>(DataRow row, string name, ConversionString<T> convert) where T : struct
        {
            if (row[name] == DBNull.Value)
            {
                return null;
            }
            else
            {
                return convert(row, name);
            }
        }

        /// <summary>
        /// Convert accepts values that are not bool: 1 gives true, 0 gives false, and the string
        /// "True" parses to true.
        /// </summary>
        public static bool GetBoolean(this DataRow row, int ordinal)
        {
            return Convert.ToBoolean(row[ordinal]);
        }

        public static bool GetBoolean(this DataRow row, string name)
        {
            return Convert.ToBoolean(row[name]);
        }

        public static bool? GetNullableBoolean(this DataRow row, int ordinal)
        {
            // Type inference matches GetBoolean(DataRow, int) to Conversion<bool>, which gives T =
            // bool.
            return GetNullable(row, ordinal, GetBoolean);
        }

        /// <summary>
        /// Unlike the ordinal overload, this one is not an extension method.
        /// </summary>
        public static bool? GetNullableBoolean(DataRow row, string name)
        {
            return GetNullable<bool>(row, name, GetBoolean);
        }

        /// <summary>
        /// Convert rounds fractional values to even, so 2.5 gives 2 and 3.5 gives 4. A DBNull cell
        /// throws InvalidCastException.
        /// </summary>
        public static int GetInt32(DataRow row, int ordinal)
        {
            return Convert.ToInt32(row[ordinal]);
        }

        public static int GetInt32(DataRow row, string name)
        {
            return Convert.ToInt32(row[name]);
        }

        public static int? GetNullableInt32(DataRow row, int ordinal)
        {
            return GetNullable(row, ordinal, GetInt32);
        }

        public static int? GetNullableInt32(DataRow row, string name)
        {
            return GetNullable<int>(row, name, GetInt32);
        }

        public static long GetInt64(DataRow row, int ordinal)
        {
            return Convert.ToInt64(row[ordinal]);
        }

        public static long GetInt64(DataRow row, string name)
        {
            return Convert.ToInt64(row[name]);
        }

        public static long? GetNullableInt64(DataRow row, int ordinal)
        {
            return GetNullable(row, ordinal, GetInt64);
        }

        public static long? GetNullableInt64(DataRow row, string name)
        {
            return GetNullable<long>(row, name, GetInt64);
        }

        /// <summary>
        /// A value outside the 16-bit range, such as 40000, throws OverflowException.
        /// </summary>
        public static short GetInt16(DataRow row, int ordinal)
        {
            return Convert.ToInt16(row[ordinal]);
        }

        public static short GetInt16(DataRow row, string name)
        {
            return Convert.ToInt16(row[name]);
        }

        public static short? GetNullableInt16(DataRow row, int ordinal)
        {
            return GetNullable(row, ordinal, GetInt16);
        }

        public static short? GetNullableInt16(DataRow row, string name)
        {
            return GetNullable<short>(row, name, GetInt16);
        }

        public static double GetDouble(DataRow row, int ordinal)
        {
            return Convert.ToDouble(row[ordinal]);
        }

        public static double GetDouble(DataRow row, string name)
        {
            return Convert.ToDouble(row[name]);
        }

        /// <summary>
        /// Integer cells widen to double. A string cell such as "1.5" is parsed using the current
        /// culture.
        /// </summary>
        public static double? GetNullableDouble(DataRow row, int ordinal)
        {
            return GetNullable(row, ordinal, GetDouble);
        }

        public static double? GetNullableDouble(DataRow row, string name)
        {
            return GetNullable<double>(row, name, GetDouble);
        }

        public static DateTime GetDateTime(DataRow row, int ordinal)
        {
            // A string cell is parsed using the current culture, so the same text can give
            // different dates on differently configured machines.
            return Convert.ToDateTime(row[ordinal]);
        }

        public static DateTime GetDateTime(DataRow row, string name)
        {
            return Convert.ToDateTime(row[name]);
        }

        public static DateTime? GetNullableDateTime(DataRow row, int ordinal)
        {
            return GetNullable(row, ordinal, GetDateTime);
        }

        public static DateTime? GetNullableDateTime(DataRow row, string name)
        {
            return GetNullable<DateTime>(row, name, GetDateTime);
        }

        public static string GetString(DataRow row, int ordinal)
        {
            // A DBNull cell yields an empty string here, whereas GetNullableString returns null.
            return Convert.ToString(row[ordinal]);
        }

        public static string GetString(DataRow row, string name)
        {
            return Convert.ToString(row[name]);
        }

        public static string GetNullableString(this DataRow row, int ordinal)
        {
            if (row[ordinal] == DBNull.Value)
            {
                return null;
            }
            else
            {
                // The cell's own ToString is used, so a number or date becomes its default text
                // form.
                return row[ordinal].ToString();
            }
        }

        public static string GetNullableString(this DataRow row, string name)
        {
            if (row[name] == DBNull.Value)
            {
                return null;
            }
            else
            {
                return row[name].ToString();
            }
        }
    }
}
