// Stands in for the file handling of the VistaDB embedded database: a work database is one SQLite
// file, opened with write-ahead logging so that cursor and query connections can share it.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using Mono.Data.Sqlite;

namespace VistaDB
{
    internal static class SqliteFile
    {
        public static SqliteConnection Open(string fileName, bool mustExist)
        {
            if (mustExist && !File.Exists(fileName)) throw new FileNotFoundException("Database file not found.", fileName);
            var builder = new SqliteConnectionStringBuilder { DataSource = fileName, Version = 3 };
            // Mono.Data.Sqlite's Open sets the journal mode of this key (its default, Delete, needs
            // the file to itself); the builder knows no WAL value, so the key is appended.
            var conn = new SqliteConnection(builder.ConnectionString + ";Journal Mode=WAL");
            conn.Open();
            Execute(conn, "PRAGMA journal_mode=WAL; PRAGMA synchronous=OFF; PRAGMA busy_timeout=60000;");
            return conn;
        }

        public static int Execute(SqliteConnection conn, string sql, params object[] values)
        {
            using (var cmd = Command(conn, sql, values)) return cmd.ExecuteNonQuery();
        }

        public static object Scalar(SqliteConnection conn, string sql, params object[] values)
        {
            using (var cmd = Command(conn, sql, values)) return cmd.ExecuteScalar();
        }

        public static SqliteCommand Command(SqliteConnection conn, string sql, params object[] values)
        {
            var cmd = conn.CreateCommand();
            cmd.CommandText = sql;
            for (int i = 0; i < values.Length; i++)
                cmd.Parameters.Add(new SqliteParameter("@p" + i, TypeMap.ToStorage(values[i])));
            return cmd;
        }

        public static string Quote(string name) { return "[" + name.Replace("]", "]]") + "]"; }

        public static bool TableExists(SqliteConnection conn, string table)
        {
            return Convert.ToInt64(Scalar(conn, "SELECT COUNT(*) FROM sqlite_master WHERE type = 'table' AND name = @p0 COLLATE NOCASE", table)) > 0;
        }

        /// <summary>The real name of a table, in its stored letter case, or an error if it is missing.</summary>
        public static string TableName(SqliteConnection conn, string table)
        {
            var name = Scalar(conn, "SELECT name FROM sqlite_master WHERE type = 'table' AND name = @p0 COLLATE NOCASE", table);
            if (name == null || name is DBNull) throw new ArgumentException("Table '" + table + "' does not exist.");
            return (string)name;
        }

        /// <summary>Columns in order: name, declared type, default expression.</summary>
        public static List<string[]> Columns(SqliteConnection conn, string table)
        {
            var list = new List<string[]>();
            using (var cmd = Command(conn, "PRAGMA table_info(" + Quote(table) + ")"))
            using (var r = cmd.ExecuteReader())
                while (r.Read())
                    list.Add(new[] { Convert.ToString(r["name"]), Convert.ToString(r["type"]), r["dflt_value"] is DBNull ? null : Convert.ToString(r["dflt_value"]) });
            return list;
        }
    }
}
