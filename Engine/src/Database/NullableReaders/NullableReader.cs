/*
 * Reads typed column values from a data reader and returns null for database nulls in the nullable
 * variants. Every method has one overload for IDataReader and one for DbDataReader. The name-based
 * versions resolve the column with GetOrdinal and pass it to the ordinal version. Nullable value
 * types go through a private GetNullable, which checks IsDBNull before calling the reader's own
 * typed getter, passed in as a delegate. Strings need their own check. The non-nullable getters
 * call the reader directly and leave any database null to it.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Text;

namespace Engine.Database.NullableReaders
{
    public static class NullableReader
    {
        /// <summary>
        /// Lets a reader's typed getter, such as reader.GetInt32, be passed as a method group bound
        /// to that reader instance.
        /// </summary>
        private delegate T Conversion<T>(int ordinal);

        /// <summary>
        /// Checks IsDBNull first, so the typed getter is called only on a non-null value. The
        /// struct constraint is why strings cannot use this helper.
        /// </summary>
        private static T? GetNullable<T>(IDataReader reader, int ordinal, Conversion<T> convert) where T : struct
        {
            if (reader.IsDBNull(ordinal))
            {
                return null;
            }
            else
            {
                return convert(ordinal);
            }
        }

        /// <summary>
        /// There is no null check here: a database null reaches reader.GetBoolean, and the reader
        /// decides what happens.
        /// </summary>
        public static bool GetBoolean(IDataReader reader, string name)
        {
            // GetOrdinal fails for a column name the reader does not have, before any value is
            // read.
            int ordinal = reader.GetOrdinal(name);
            return reader.GetBoolean(ordinal);
        }

        public static bool? GetNullableBoolean(IDataReader reader, int ordinal)
        {
            // The method group reader.GetBoolean becomes the Conversion delegate, so the value is
            // read from this reader at the given ordinal.
            return GetNullable<bool>(reader, ordinal, reader.GetBoolean);
        }

        public static bool? GetNullableBoolean(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableBoolean(reader, ordinal);
        }

        /// <summary>
        /// Follows the same pattern as GetBoolean, for 16-bit integers. Whether a wider column
        /// value is accepted depends on the reader.
        /// </summary>
        public static short GetInt16(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetInt16(ordinal);
        }

        public static short? GetNullableInt16(IDataReader reader, int ordinal)
        {
            return GetNullable<short>(reader, ordinal, reader.GetInt16);
        }

        public static short? GetNullableInt16(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableInt16(reader, ordinal);
        }

        /// <summary>
        /// This is declared as an extension, so reader.GetInt32("name") binds here, because the
        /// interface's own GetInt32 takes an ordinal. GetNullableString is the only other extension
        /// in this section.
        /// </summary>
        public static int GetInt32(this IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetInt32(ordinal);
        }

        /// <summary>
        /// For example, a NULL column yields null, and a column holding 42 yields 42.
        /// </summary>
        public static int? GetNullableInt32(IDataReader reader, int ordinal)
        {
            return GetNullable<int>(reader, ordinal, reader.GetInt32);
        }

        public static int? GetNullableInt32(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableInt32(reader, ordinal);
        }

        public static long GetInt64(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetInt64(ordinal);
        }

        public static long? GetNullableInt64(IDataReader reader, int ordinal)
        {
            return GetNullable<long>(reader, ordinal, reader.GetInt64);
        }

        public static long? GetNullableInt64(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableInt64(reader, ordinal);
        }

        /// <summary>
        /// Unlike GetNullableString, this does not turn a database null into null.
        /// </summary>
        public static string GetString(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetString(ordinal);
        }

        /// <summary>
        /// Uses a hand-written null check, because string is a reference type and GetNullable only
        /// accepts structs.
        /// </summary>
        public static string GetNullableString(this IDataReader reader, int ordinal)
        {
            if (reader.IsDBNull(ordinal))
            {
                return null;
            }
            else
            {
                return reader.GetString(ordinal);
            }
        }

        public static string GetNullableString(this IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableString(reader, ordinal);
        }

        /// <summary>
        /// A database null is not mapped to a default date; it is passed on to the reader's
        /// GetDateTime.
        /// </summary>
        public static DateTime GetDateTime(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetDateTime(ordinal);
        }

        public static DateTime? GetNullableDateTime(IDataReader reader, int ordinal)
        {
            return GetNullable<DateTime>(reader, ordinal, reader.GetDateTime);
        }

        public static DateTime? GetNullableDateTime(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableDateTime(reader, ordinal);
        }

        public static double GetDouble(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetDouble(ordinal);
        }

        public static double? GetNullableDouble(IDataReader reader, int ordinal)
        {
            return GetNullable<double>(reader, ordinal, reader.GetDouble);
        }

        public static double? GetNullableDouble(IDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableDouble(reader, ordinal);
        }

        /// <summary>
        /// Matches the IDataReader version. The DbDataReader overloads below repeat the whole set
        /// for the concrete base class.
        /// </summary>
        private static T? GetNullable<T>(DbDataReader reader, int ordinal, Conversion<T> convert) where T : struct
        {
            if (reader.IsDBNull(ordinal))
            {
                return null;
            }
            else
            {
                return convert(ordinal);
            }
        }

        /// <summary>
        /// When the argument's static type is DbDataReader, overload resolution picks these methods
        /// over the IDataReader versions because they are the more specific match.
        /// </summary>
        public static bool GetBoolean(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetBoolean(ordinal);
        }

        public static bool? GetNullableBoolean(DbDataReader reader, int ordinal)
        {
            return GetNullable<bool>(reader, ordinal, reader.GetBoolean);
        }

        public static bool? GetNullableBoolean(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableBoolean(reader, ordinal);
        }

        public static short GetInt16(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetInt16(ordinal);
        }

        public static short? GetNullableInt16(DbDataReader reader, int ordinal)
        {
            return GetNullable<short>(reader, ordinal, reader.GetInt16);
        }

        public static short? GetNullableInt16(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableInt16(reader, ordinal);
        }

        /// <summary>
        /// This is also an extension, so on a DbDataReader variable reader.GetInt32("name") binds
        /// here rather than to the IDataReader extension.
        /// </summary>
        public static int GetInt32(this DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetInt32(ordinal);
        }

        public static int? GetNullableInt32(DbDataReader reader, int ordinal)
        {
            return GetNullable<int>(reader, ordinal, reader.GetInt32);
        }

        /// <summary>
        /// Resolves the ordinal once and passes it on, so a missing column fails before the null
        /// check.
        /// </summary>
        public static int? GetNullableInt32(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableInt32(reader, ordinal);
        }

        public static long GetInt64(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetInt64(ordinal);
        }

        public static long? GetNullableInt64(DbDataReader reader, int ordinal)
        {
            return GetNullable<long>(reader, ordinal, reader.GetInt64);
        }

        public static long? GetNullableInt64(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableInt64(reader, ordinal);
        }

        public static string GetString(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetString(ordinal);
        }

        /// <summary>
        /// Returns null for a database null and otherwise the reader's string, without converting
        /// other types.
        /// </summary>
        public static string GetNullableString(this DbDataReader reader, int ordinal)
        {
            if (reader.IsDBNull(ordinal))
            {
                return null;
            }
            else
            {
                return reader.GetString(ordinal);
            }
        }

        public static string GetNullableString(this DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableString(reader, ordinal);
        }

        public static DateTime GetDateTime(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetDateTime(ordinal);
        }

        /// <summary>
        /// Returns null for a database null and otherwise the reader's DateTime, with no time-zone
        /// change made here.
        /// </summary>
        public static DateTime? GetNullableDateTime(DbDataReader reader, int ordinal)
        {
            return GetNullable<DateTime>(reader, ordinal, reader.GetDateTime);
        }

        public static DateTime? GetNullableDateTime(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableDateTime(reader, ordinal);
        }

        /// <summary>
        /// Looks up the name and then reads the value directly, with no null handling.
        /// </summary>
        public static double GetDouble(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return reader.GetDouble(ordinal);
        }

        public static double? GetNullableDouble(DbDataReader reader, int ordinal)
        {
            return GetNullable<double>(reader, ordinal, reader.GetDouble);
        }

        public static double? GetNullableDouble(DbDataReader reader, string name)
        {
            int ordinal = reader.GetOrdinal(name);
            return GetNullableDouble(reader, ordinal);
        }
    }
}
