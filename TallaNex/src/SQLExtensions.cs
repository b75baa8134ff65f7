/*
 * Reads typed column values from a data reader or a DataRow, substituting a caller-supplied value
 * for database nulls.
 */
using System;
using Microsoft.Data.SqlClient;
using System.Data;

namespace TallaNex
{
    public static class SQLExtensions
    {
        public static T GetValue<T>(this SqlDataReader reader, string name, object valueIfNull = null)
        {
            int ordinal = reader.GetOrdinal(name);
            // The cast unboxes, so T must match the stored type exactly; an int column read as
            // long throws InvalidCastException.
            return reader.IsDBNull(ordinal) ? (T)valueIfNull : (T)reader[name];
        }

        public static T GetValue<T>(this DataRow row, string columnName, object valueIfNull = null)
        {
            // A null row, a row with no table or an unknown column name returns the fallback
            // instead of throwing.
            if (row == null || row.Table == null || !row.Table.Columns.Contains(columnName))
                return (T)valueIfNull;
            object value = row[columnName];
            return value == DBNull.Value ? (T)valueIfNull : (T)value;
        }
    }
}
